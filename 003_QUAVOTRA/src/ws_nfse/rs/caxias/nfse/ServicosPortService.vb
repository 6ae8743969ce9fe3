Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ws_nfse.rs.caxias.nfse
    
    ''' <summary>
    ''' XmlInclude tells XmlSerializer about these types, so an instance of one can be written or
    ''' read where a base type is declared. Without it the serializer throws on such an instance.
    ''' DebuggerStepThrough makes the debugger step over this class's code.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServicosPortSoap11", [Namespace]:="http://nfse.abrasf.org.br"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(tcMensagemRetorno)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(tcMensagemRetornoLote)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(tcRetCancelamento)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(tcCompNfse))>  _
    Public Class ServicosPortService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each field holds one completion delegate per operation. It is created lazily on first
        ''' asynchronous use and kept for the life of the instance.
        ''' </summary>
        Private enviarLoteNotasOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Stays Nothing until obterNotasEmPDFAsync first runs, then holds the callback bound to
        ''' OnobterNotasEmPDFOperationCompleted.
        ''' </summary>
        Private obterNotasEmPDFOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Filled by pingAsync on first use and never cleared afterwards.
        ''' </summary>
        Private pingOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for obterReciboLoteAsync, created on its first call.
        ''' </summary>
        Private obterReciboLoteOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for obterLoteNotaFiscalAsync, created on its first call.
        ''' </summary>
        Private obterLoteNotaFiscalOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for obterCriticaLoteAsync, created on its first call.
        ''' </summary>
        Private obterCriticaLoteOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for a one-way operation, so its handler reports only error, cancellation and
        ''' state.
        ''' </summary>
        Private RecepcionarLoteRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for enviarLoteCupomAsync, a one-way call whose completion carries no reply.
        ''' </summary>
        Private enviarLoteCupomOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for consultarNotaFiscalAsync, a one-way call whose completion carries no reply.
        ''' </summary>
        Private consultarNotaFiscalOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for obterNotaFiscalXmlAsync, created on its first call.
        ''' </summary>
        Private obterNotaFiscalXmlOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for RecepcionarLoteRpsSincronoAsync, a one-way call whose completion carries no
        ''' reply.
        ''' </summary>
        Private RecepcionarLoteRpsSincronoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for CancelarNfseAsync, a one-way call whose completion carries no reply.
        ''' </summary>
        Private CancelarNfseOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for obterNotasEmPNGAsync, created on its first call.
        ''' </summary>
        Private obterNotasEmPNGOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for inutilizacaoAsync, a one-way call whose completion carries no reply.
        ''' </summary>
        Private inutilizacaoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for cancelarLoteAsync, created on its first call.
        ''' </summary>
        Private cancelarLoteOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for ConsultarNfseFaixaAsync, a one-way call whose completion carries no reply.
        ''' </summary>
        Private ConsultarNfseFaixaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for obterNotaFiscalAsync, created on its first call.
        ''' </summary>
        Private obterNotaFiscalOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for SubstituirNfseAsync, a one-way call whose completion carries no reply.
        ''' </summary>
        Private SubstituirNfseOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for cancelarNotaFiscalAsync, created on its first call.
        ''' </summary>
        Private cancelarNotaFiscalOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for ConsultarNfseServicoPrestadoAsync, a one-way call whose completion carries
        ''' no reply.
        ''' </summary>
        Private ConsultarNfseServicoPrestadoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for corrigirNFSeAsync, a one-way call whose completion carries no reply.
        ''' </summary>
        Private corrigirNFSeOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for GerarNfseAsync, a one-way call whose completion carries no reply.
        ''' </summary>
        Private GerarNfseOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for ConsultarNfseServicoTomadoAsync, a one-way call whose completion carries no
        ''' reply.
        ''' </summary>
        Private ConsultarNfseServicoTomadoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for ConsultarNfsePorRpsAsync, a one-way call whose completion carries no reply.
        ''' </summary>
        Private ConsultarNfsePorRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for ConsultarLoteRpsAsync, a one-way call whose completion carries no reply.
        ''' </summary>
        Private ConsultarLoteRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the credential choice counts as the caller's, or when the constructor found a
        ''' non-local address. False only while default credentials were turned on automatically for
        ''' a localhost endpoint.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Runs the base constructor, then sets the endpoint and the initial credential mode. In
        ''' the local branch the order of the two assignments matters. No request is sent here.
        ''' </summary>
        Public Sub New()
            ' The base constructor runs first, so the Url assignment below replaces whatever
            ' address it left in place.
            MyBase.New
            ' The endpoint comes from the application settings entry, so the address can change in
            ' the config file without a rebuild. Me.Url resolves to the Overloads property of this
            ' class, so this assignment passes through its setter.
            Me.Url = Global.QUAVOTRA.My.MySettings.Default.QUAVOTRA_ws_nfse_rs_caxias_nfse_ServicosPortService
            ' A localhost address on port 1024 or above gets default credentials at once. The flag
            ' stays false, so a later move to a remote address can undo the choice. Any other
            ' address keeps the base setting and counts as an explicit choice, so later Url
            ' changes never touch it.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This goes through this class's UseDefaultCredentials setter, which also sets the
                ' flag to True.
                Me.UseDefaultCredentials = true
                ' This must follow the line above, because it undoes the flag that setter just
                ' raised. If the two lines were swapped, the flag would end up True and the Url
                ' setter could never switch the automatic choice off.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' The credential setting left by the base constructor is kept, and from now on the
                ' Url setter leaves it alone.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' This is declared Overloads, not Overrides, so the credential logic runs only when Url is
        ''' reached through this class's type. A caller that sets Url through a
        ''' SoapHttpClientProtocol or WebClientProtocol reference writes the base property directly
        ''' and skips the reset below.
        ''' </summary>
        Public Overloads Property Url() As String
            Get
                ' Reads straight from the base, so the value is the same whichever type the caller
                ' goes through.
                Return MyBase.Url
            End Get
            Set
                ' The three tests ask whether the current address is local, whether the credential
                ' choice was automatic, and whether the new address is not local. Example: a proxy
                ' built with a localhost address on port 8080 and then pointed at a remote host
                ' passes all three, so default credentials are dropped. Setting Url back to
                ' localhost later does not turn them on again, since nothing in this setter sets
                ' them to True.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This is written through MyBase, not Me, so the flag stays False. Going
                    ' through this class's property would mark the choice as the caller's.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The new address is stored only after the check, because the first test must see
                ' the old address in MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Like Url, this hides the base property rather than overriding it. An assignment through
        ''' a base-type reference leaves the flag unset.
        ''' </summary>
        Public Overloads Property UseDefaultCredentials() As Boolean
            Get
                ' Returns the base value, whether it was set here, by the constructor or through a
                ' base-type reference.
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' The base value is written first, and the flag line after it marks the choice as
                ' the caller's.
                MyBase.UseDefaultCredentials = value
                ' Any explicit assignment, true or false, pins the credential choice. From then on
                ' the Url setter never resets it, even when leaving localhost.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each asynchronous operation has one event here, raised from its On...OperationCompleted
        ''' method.
        ''' </summary>
        Public Event enviarLoteNotasCompleted As enviarLoteNotasCompletedEventHandler
        
        ''' <summary>
        ''' Raised with typed obterNotasEmPDFCompletedEventArgs, which carry the reply's Results
        ''' array along with Error, Cancelled and UserState.
        ''' </summary>
        Public Event obterNotasEmPDFCompleted As obterNotasEmPDFCompletedEventHandler
        
        ''' <summary>
        ''' Its typed arguments wrap an untyped reply, because ping returns Object.
        ''' </summary>
        Public Event pingCompleted As pingCompletedEventHandler
        
        ''' <summary>
        ''' Raised with typed arguments holding the receipt reply.
        ''' </summary>
        Public Event obterReciboLoteCompleted As obterReciboLoteCompletedEventHandler
        
        ''' <summary>
        ''' Raised with typed arguments holding the batch reply.
        ''' </summary>
        Public Event obterLoteNotaFiscalCompleted As obterLoteNotaFiscalCompletedEventHandler
        
        ''' <summary>
        ''' Raised with typed arguments holding the batch validation reply.
        ''' </summary>
        Public Event obterCriticaLoteCompleted As obterCriticaLoteCompletedEventHandler
        
        ''' <summary>
        ''' One-way operation, so its handlers receive plain AsyncCompletedEventArgs with no result.
        ''' </summary>
        Public Event RecepcionarLoteRpsCompleted As RecepcionarLoteRpsCompletedEventHandler
        
        ''' <summary>
        ''' One-way operation, so its handlers receive plain AsyncCompletedEventArgs with no result.
        ''' </summary>
        Public Event enviarLoteCupomCompleted As enviarLoteCupomCompletedEventHandler
        
        ''' <summary>
        ''' One-way operation, so its handlers receive plain AsyncCompletedEventArgs with no result.
        ''' </summary>
        Public Event consultarNotaFiscalCompleted As consultarNotaFiscalCompletedEventHandler
        
        ''' <summary>
        ''' Raised with typed arguments holding the XML reply.
        ''' </summary>
        Public Event obterNotaFiscalXmlCompleted As obterNotaFiscalXmlCompletedEventHandler
        
        ''' <summary>
        ''' One-way operation, so its handlers receive plain AsyncCompletedEventArgs with no result.
        ''' </summary>
        Public Event RecepcionarLoteRpsSincronoCompleted As RecepcionarLoteRpsSincronoCompletedEventHandler
        
        ''' <summary>
        ''' One-way operation, so its handlers receive plain AsyncCompletedEventArgs with no result.
        ''' </summary>
        Public Event CancelarNfseCompleted As CancelarNfseCompletedEventHandler
        
        ''' <summary>
        ''' Raised with typed arguments holding the PNG reply.
        ''' </summary>
        Public Event obterNotasEmPNGCompleted As obterNotasEmPNGCompletedEventHandler
        
        ''' <summary>
        ''' One-way operation, so its handlers receive plain AsyncCompletedEventArgs with no result.
        ''' </summary>
        Public Event inutilizacaoCompleted As inutilizacaoCompletedEventHandler
        
        ''' <summary>
        ''' Raised with typed arguments holding the batch cancellation reply.
        ''' </summary>
        Public Event cancelarLoteCompleted As cancelarLoteCompletedEventHandler
        
        ''' <summary>
        ''' One-way operation, so its handlers receive plain AsyncCompletedEventArgs with no result.
        ''' </summary>
        Public Event ConsultarNfseFaixaCompleted As ConsultarNfseFaixaCompletedEventHandler
        
        ''' <summary>
        ''' Raised with typed arguments holding the invoice reply.
        ''' </summary>
        Public Event obterNotaFiscalCompleted As obterNotaFiscalCompletedEventHandler
        
        ''' <summary>
        ''' One-way operation, so its handlers receive plain AsyncCompletedEventArgs with no result.
        ''' </summary>
        Public Event SubstituirNfseCompleted As SubstituirNfseCompletedEventHandler
        
        ''' <summary>
        ''' Raised with typed arguments holding the cancellation reply.
        ''' </summary>
        Public Event cancelarNotaFiscalCompleted As cancelarNotaFiscalCompletedEventHandler
        
        ''' <summary>
        ''' One-way operation, so its handlers receive plain AsyncCompletedEventArgs with no result.
        ''' </summary>
        Public Event ConsultarNfseServicoPrestadoCompleted As ConsultarNfseServicoPrestadoCompletedEventHandler
        
        ''' <summary>
        ''' One-way operation, so its handlers receive plain AsyncCompletedEventArgs with no result.
        ''' </summary>
        Public Event corrigirNFSeCompleted As corrigirNFSeCompletedEventHandler
        
        ''' <summary>
        ''' One-way operation, so its handlers receive plain AsyncCompletedEventArgs with no result.
        ''' </summary>
        Public Event GerarNfseCompleted As GerarNfseCompletedEventHandler
        
        ''' <summary>
        ''' One-way operation, so its handlers receive plain AsyncCompletedEventArgs with no result.
        ''' </summary>
        Public Event ConsultarNfseServicoTomadoCompleted As ConsultarNfseServicoTomadoCompletedEventHandler
        
        ''' <summary>
        ''' One-way operation, so its handlers receive plain AsyncCompletedEventArgs with no result.
        ''' </summary>
        Public Event ConsultarNfsePorRpsCompleted As ConsultarNfsePorRpsCompletedEventHandler
        
        ''' <summary>
        ''' One-way operation, so its handlers receive plain AsyncCompletedEventArgs with no result.
        ''' </summary>
        Public Event ConsultarLoteRpsCompleted As ConsultarLoteRpsCompletedEventHandler
        
        ''' <summary>
        ''' With bare literal style, the request object itself becomes the SOAP body element, named
        ''' and namespaced by the parameter's XmlElement attribute. The reply body is read back as
        ''' the response element named on the return value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function enviarLoteNotas(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://ws.pc.gif.com.br/")> ByVal enviarLoteNotasRequest As enviarLoteNotasRequest) As <System.Xml.Serialization.XmlElementAttribute("enviarLoteNotasResponse", [Namespace]:="http://ws.pc.gif.com.br/")> enviarLoteNotasResponse
            ' Invoke blocks until the reply arrives. A SOAP fault surfaces as SoapException and an
            ' HTTP failure as WebException, so nothing is returned in those cases.
            Dim results() As Object = Me.Invoke("enviarLoteNotas", New Object() {enviarLoteNotasRequest})
            ' Bare style carries exactly one response element, so only index 0 is read.
            Return CType(results(0),enviarLoteNotasResponse)
        End Function
        
        ''' <summary>
        ''' This is the same as the two-argument form with no state object.
        ''' </summary>
        Public Overloads Sub enviarLoteNotasAsync(ByVal enviarLoteNotasRequest As enviarLoteNotasRequest)
            ' Passing Nothing as the state makes the completed event report UserState as Nothing,
            ' so handlers cannot tell this call apart from other stateless calls.
            Me.enviarLoteNotasAsync(enviarLoteNotasRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' The completion delegate is built on the first asynchronous call and reused afterwards.
        ''' InvokeAsync returns at once. The completion is posted to the synchronization context
        ''' current when this method ran, so a call started on a Windows Forms UI thread raises its
        ''' event on that thread. Reusing a state object that another pending call still holds makes
        ''' InvokeAsync throw, so give each concurrent call its own.
        ''' </summary>
        Public Overloads Sub enviarLoteNotasAsync(ByVal enviarLoteNotasRequest As enviarLoteNotasRequest, ByVal userState As Object)
            ' Checked on every call, but only the first call creates the delegate, so every
            ' enviarLoteNotas completion goes through the same instance.
            If (Me.enviarLoteNotasOperationCompleted Is Nothing) Then
                ' AddressOf binds to this instance, so completions call back into the proxy that
                ' started them.
                Me.enviarLoteNotasOperationCompleted = AddressOf Me.OnenviarLoteNotasOperationCompleted
            End If
            ' The request is wrapped in a one-element array to match the single bare body
            ' parameter.
            Me.InvokeAsync("enviarLoteNotas", New Object() {enviarLoteNotasRequest}, Me.enviarLoteNotasOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs when the asynchronous call ends, whether it succeeded, failed or was
        ''' cancelled. If no handler is attached, nothing is raised and the reply or error is
        ''' silently dropped.
        ''' </summary>
        Private Sub OnenviarLoteNotasOperationCompleted(ByVal arg As Object)
            ' enviarLoteNotasCompletedEvent is the hidden delegate field VB declares for the
            ' event. Testing it skips building arguments nobody will read. Handlers attached any
            ' time before completion are still called.
            If (Not (Me.enviarLoteNotasCompletedEvent) Is Nothing) Then
                ' InvokeAsync hands its callback an InvokeCompletedEventArgs, so this cast matches
                ' what the base passes.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event fires on error and on cancellation too, with Error or Cancelled set,
                ' so handlers must check those before reading the reply.
                RaiseEvent enviarLoteNotasCompleted(Me, New enviarLoteNotasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A request-response operation set up like enviarLoteNotas: document style, literal use
        ''' and a bare body. Its request and reply elements share that operation's namespace, not
        ''' the binding's.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function obterNotasEmPDF(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://ws.pc.gif.com.br/")> ByVal obterNotasEmPDFRequest As obterNotasEmPDFRequest) As <System.Xml.Serialization.XmlElementAttribute("obterNotasEmPDFResponse", [Namespace]:="http://ws.pc.gif.com.br/")> obterNotasEmPDFResponse
            ' Blocks until the PDF response arrives; a fault surfaces as an exception rather than
            ' a return value.
            Dim results() As Object = Me.Invoke("obterNotasEmPDF", New Object() {obterNotasEmPDFRequest})
            ' If the reply has no body element, results(0) is Nothing, and CType then returns
            ' Nothing rather than throwing.
            Return CType(results(0),obterNotasEmPDFResponse)
        End Function
        
        ''' <summary>
        ''' The stateless form, which forwards to the two-argument overload below.
        ''' </summary>
        Public Overloads Sub obterNotasEmPDFAsync(ByVal obterNotasEmPDFRequest As obterNotasEmPDFRequest)
            Me.obterNotasEmPDFAsync(obterNotasEmPDFRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts obterNotasEmPDF without blocking the caller. The reply arrives later through
        ''' obterNotasEmPDFCompleted.
        ''' </summary>
        Public Overloads Sub obterNotasEmPDFAsync(ByVal obterNotasEmPDFRequest As obterNotasEmPDFRequest, ByVal userState As Object)
            ' The delegate is created only on the first asynchronous call for this operation.
            If (Me.obterNotasEmPDFOperationCompleted Is Nothing) Then
                Me.obterNotasEmPDFOperationCompleted = AddressOf Me.OnobterNotasEmPDFOperationCompleted
            End If
            ' The operation name must match the method name here, because the base looks up the
            ' serialization details by it.
            Me.InvokeAsync("obterNotasEmPDF", New Object() {obterNotasEmPDFRequest}, Me.obterNotasEmPDFOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The callback for every obterNotasEmPDF asynchronous call made through this instance.
        ''' </summary>
        Private Sub OnobterNotasEmPDFOperationCompleted(ByVal arg As Object)
            ' The event's delegate field is read at completion time, so handlers added or removed
            ' before then take effect.
            If (Not (Me.obterNotasEmPDFCompletedEvent) Is Nothing) Then
                ' The cast matches the argument type InvokeAsync passes to its callback.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results is passed through so the typed event arguments can expose the PDF
                ' response.
                RaiseEvent obterNotasEmPDFCompleted(Me, New obterNotasEmPDFCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' ping is typed as Object in both directions. The serializer writes whatever runtime type
        ''' is passed, and the reply comes back untyped.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function ping(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://ws.pc.gif.com.br/")> ByVal pingRequest As Object) As <System.Xml.Serialization.XmlElementAttribute("pingResponse", [Namespace]:="http://ws.pc.gif.com.br/")> Object
            ' Any object can be passed in, but XmlSerializer writes only types it knows, such as
            ' those named in the class's XmlInclude attributes or primitive types. Other runtime
            ' types make Invoke throw.
            Dim results() As Object = Me.Invoke("ping", New Object() {pingRequest})
            ' Unlike the other operations there is no cast, so callers must inspect the returned
            ' object themselves.
            Return results(0)
        End Function
        
        ''' <summary>
        ''' The stateless form of pingAsync.
        ''' </summary>
        Public Overloads Sub pingAsync(ByVal pingRequest As Object)
            Me.pingAsync(pingRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts ping without blocking. The untyped reply reaches handlers through pingCompleted.
        ''' </summary>
        Public Overloads Sub pingAsync(ByVal pingRequest As Object, ByVal userState As Object)
            ' The ping callback is created on the first asynchronous ping and reused afterwards.
            If (Me.pingOperationCompleted Is Nothing) Then
                Me.pingOperationCompleted = AddressOf Me.OnpingOperationCompleted
            End If
            ' Like the synchronous form, this sends whatever runtime object was passed.
            Me.InvokeAsync("ping", New Object() {pingRequest}, Me.pingOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Called once per pingAsync call, when that call finishes.
        ''' </summary>
        Private Sub OnpingOperationCompleted(ByVal arg As Object)
            ' Skips building event arguments when no handler is attached.
            If (Not (Me.pingCompletedEvent) Is Nothing) Then
                ' The base passes InvokeCompletedEventArgs, which holds the raw Results array.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results may be Nothing when Error is set, so handlers must check Error first.
                RaiseEvent pingCompleted(Me, New pingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A request-response operation in the same namespace as enviarLoteNotas, with a bare
        ''' literal body.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function obterReciboLote(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://ws.pc.gif.com.br/")> ByVal obterReciboLoteRequest As obterReciboLoteRequest) As <System.Xml.Serialization.XmlElementAttribute("obterReciboLoteResponse", [Namespace]:="http://ws.pc.gif.com.br/")> obterReciboLoteResponse
            ' Blocks until the receipt response arrives; the result is cast to its response type.
            Dim results() As Object = Me.Invoke("obterReciboLote", New Object() {obterReciboLoteRequest})
            ' The single reply element is read from index 0 and cast. A missing element gives
            ' Nothing.
            Return CType(results(0),obterReciboLoteResponse)
        End Function
        
        ''' <summary>
        ''' Forwards with no state object.
        ''' </summary>
        Public Overloads Sub obterReciboLoteAsync(ByVal obterReciboLoteRequest As obterReciboLoteRequest)
            Me.obterReciboLoteAsync(obterReciboLoteRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts obterReciboLote without blocking. The receipt reaches handlers through
        ''' obterReciboLoteCompleted.
        ''' </summary>
        Public Overloads Sub obterReciboLoteAsync(ByVal obterReciboLoteRequest As obterReciboLoteRequest, ByVal userState As Object)
            ' The callback is created once per proxy instance.
            If (Me.obterReciboLoteOperationCompleted Is Nothing) Then
                Me.obterReciboLoteOperationCompleted = AddressOf Me.OnobterReciboLoteOperationCompleted
            End If
            ' The request is wrapped in a one-element array, matching the single bare parameter.
            Me.InvokeAsync("obterReciboLote", New Object() {obterReciboLoteRequest}, Me.obterReciboLoteOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the base completion into the typed obterReciboLoteCompleted event.
        ''' </summary>
        Private Sub OnobterReciboLoteOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the completion and any error it carries are dropped.
            If (Not (Me.obterReciboLoteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed on unchanged.
                RaiseEvent obterReciboLoteCompleted(Me, New obterReciboLoteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A request-response batch operation with a bare literal body in the non-binding
        ''' namespace.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function obterLoteNotaFiscal(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://ws.pc.gif.com.br/")> ByVal obterLoteNotaFiscalRequest As obterLoteNotaFiscalRequest) As <System.Xml.Serialization.XmlElementAttribute("obterLoteNotaFiscalResponse", [Namespace]:="http://ws.pc.gif.com.br/")> obterLoteNotaFiscalResponse
            ' Blocks for the batch response; the same fault and cast rules as enviarLoteNotas
            ' apply.
            Dim results() As Object = Me.Invoke("obterLoteNotaFiscal", New Object() {obterLoteNotaFiscalRequest})
            ' The single reply element is cast to the response type, and a missing element gives
            ' Nothing.
            Return CType(results(0),obterLoteNotaFiscalResponse)
        End Function
        
        ''' <summary>
        ''' Forwards with no state object, so handlers see UserState as Nothing.
        ''' </summary>
        Public Overloads Sub obterLoteNotaFiscalAsync(ByVal obterLoteNotaFiscalRequest As obterLoteNotaFiscalRequest)
            Me.obterLoteNotaFiscalAsync(obterLoteNotaFiscalRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts obterLoteNotaFiscal without blocking. The batch reply arrives through
        ''' obterLoteNotaFiscalCompleted.
        ''' </summary>
        Public Overloads Sub obterLoteNotaFiscalAsync(ByVal obterLoteNotaFiscalRequest As obterLoteNotaFiscalRequest, ByVal userState As Object)
            ' Only the first asynchronous call creates the callback.
            If (Me.obterLoteNotaFiscalOperationCompleted Is Nothing) Then
                Me.obterLoteNotaFiscalOperationCompleted = AddressOf Me.OnobterLoteNotaFiscalOperationCompleted
            End If
            ' InvokeAsync returns once the call has been queued, before any reply.
            Me.InvokeAsync("obterLoteNotaFiscal", New Object() {obterLoteNotaFiscalRequest}, Me.obterLoteNotaFiscalOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The completion callback for obterLoteNotaFiscal.
        ''' </summary>
        Private Sub OnobterLoteNotaFiscalOperationCompleted(ByVal arg As Object)
            ' No handler means nothing is raised.
            If (Not (Me.obterLoteNotaFiscalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed arguments receive the raw Results array, plus the error, cancellation
                ' and state fields.
                RaiseEvent obterLoteNotaFiscalCompleted(Me, New obterLoteNotaFiscalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A request-response operation returning the batch validation reply, with the same body
        ''' style and namespace as enviarLoteNotas.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function obterCriticaLote(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://ws.pc.gif.com.br/")> ByVal obterCriticaLoteRequest As obterCriticaLoteRequest) As <System.Xml.Serialization.XmlElementAttribute("obterCriticaLoteResponse", [Namespace]:="http://ws.pc.gif.com.br/")> obterCriticaLoteResponse
            ' Blocks for the batch validation response; faults are thrown, not returned.
            Dim results() As Object = Me.Invoke("obterCriticaLote", New Object() {obterCriticaLoteRequest})
            ' The result is cast from index 0, and a missing reply element yields Nothing.
            Return CType(results(0),obterCriticaLoteResponse)
        End Function
        
        ''' <summary>
        ''' Forwards with no state object.
        ''' </summary>
        Public Overloads Sub obterCriticaLoteAsync(ByVal obterCriticaLoteRequest As obterCriticaLoteRequest)
            Me.obterCriticaLoteAsync(obterCriticaLoteRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts obterCriticaLote without blocking. The reply arrives through
        ''' obterCriticaLoteCompleted.
        ''' </summary>
        Public Overloads Sub obterCriticaLoteAsync(ByVal obterCriticaLoteRequest As obterCriticaLoteRequest, ByVal userState As Object)
            ' The callback is created lazily and kept for the proxy's lifetime.
            If (Me.obterCriticaLoteOperationCompleted Is Nothing) Then
                Me.obterCriticaLoteOperationCompleted = AddressOf Me.OnobterCriticaLoteOperationCompleted
            End If
            ' Each concurrent call needs its own userState, as for the other operations.
            Me.InvokeAsync("obterCriticaLote", New Object() {obterCriticaLoteRequest}, Me.obterCriticaLoteOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The completion callback for obterCriticaLote.
        ''' </summary>
        Private Sub OnobterCriticaLoteOperationCompleted(ByVal arg As Object)
            ' Skips the event when nobody listens.
            If (Not (Me.obterCriticaLoteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed arguments carry the reply along with Error and Cancelled.
                RaiseEvent obterCriticaLoteCompleted(Me, New obterCriticaLoteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' OneWay means the client sends the request and reads no reply body. This method returns
        ''' nothing, and no answer from the service reaches the caller. The same holds for every
        ''' OneWay operation below, including the query ones.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", OneWay:=true, Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Sub RecepcionarLoteRps(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://nfse.abrasf.org.br")> ByVal RecepcionarLoteRpsRequest As RecepcionarLoteRpsRequest)
            ' The Invoke result is dropped because a one-way call has nothing to unpack.
            Me.Invoke("RecepcionarLoteRps", New Object() {RecepcionarLoteRpsRequest})
        End Sub
        
        ''' <summary>
        ''' Forwards with no state object.
        ''' </summary>
        Public Overloads Sub RecepcionarLoteRpsAsync(ByVal RecepcionarLoteRpsRequest As RecepcionarLoteRpsRequest)
            ' The two-argument overload below does the work.
            Me.RecepcionarLoteRpsAsync(RecepcionarLoteRpsRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the one-way RecepcionarLoteRps without blocking. Completion reports only whether
        ''' the send succeeded, failed or was cancelled.
        ''' </summary>
        Public Overloads Sub RecepcionarLoteRpsAsync(ByVal RecepcionarLoteRpsRequest As RecepcionarLoteRpsRequest, ByVal userState As Object)
            ' The callback is created on the first asynchronous call.
            If (Me.RecepcionarLoteRpsOperationCompleted Is Nothing) Then
                Me.RecepcionarLoteRpsOperationCompleted = AddressOf Me.OnRecepcionarLoteRpsOperationCompleted
            End If
            ' The request element is qualified with the binding's namespace, like the other
            ' capitalised operations.
            Me.InvokeAsync("RecepcionarLoteRps", New Object() {RecepcionarLoteRpsRequest}, Me.RecepcionarLoteRpsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The completion callback for the one-way RecepcionarLoteRps.
        ''' </summary>
        Private Sub OnRecepcionarLoteRpsOperationCompleted(ByVal arg As Object)
            ' The event is raised only when a handler is attached.
            If (Not (Me.RecepcionarLoteRpsCompletedEvent) Is Nothing) Then
                ' The cast gives access to Error, Cancelled and UserState. Results is not used for
                ' a one-way call.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A one-way call has no Results, so the plain AsyncCompletedEventArgs carries only
                ' the error, the cancellation flag and the state.
                RaiseEvent RecepcionarLoteRpsCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A one-way operation in the non-binding namespace: the body is sent and no reply element
        ''' is read.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", OneWay:=true, Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Sub enviarLoteCupom(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://ws.pc.gif.com.br/")> ByVal enviarLoteCupomRequest As enviarLoteCupomRequest)
            ' This is one-way: the batch is sent and no reply data comes back.
            Me.Invoke("enviarLoteCupom", New Object() {enviarLoteCupomRequest})
        End Sub
        
        ''' <summary>
        ''' Forwards with no state object.
        ''' </summary>
        Public Overloads Sub enviarLoteCupomAsync(ByVal enviarLoteCupomRequest As enviarLoteCupomRequest)
            Me.enviarLoteCupomAsync(enviarLoteCupomRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the one-way enviarLoteCupom. Completion carries no reply data even on success.
        ''' </summary>
        Public Overloads Sub enviarLoteCupomAsync(ByVal enviarLoteCupomRequest As enviarLoteCupomRequest, ByVal userState As Object)
            ' The callback is created once per proxy.
            If (Me.enviarLoteCupomOperationCompleted Is Nothing) Then
                Me.enviarLoteCupomOperationCompleted = AddressOf Me.OnenviarLoteCupomOperationCompleted
            End If
            ' Queued without blocking, like the other asynchronous calls.
            Me.InvokeAsync("enviarLoteCupom", New Object() {enviarLoteCupomRequest}, Me.enviarLoteCupomOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The completion callback for enviarLoteCupom.
        ''' </summary>
        Private Sub OnenviarLoteCupomOperationCompleted(ByVal arg As Object)
            ' Skipped when no handler is attached.
            If (Not (Me.enviarLoteCupomCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Plain AsyncCompletedEventArgs are used because a one-way call has no Results to
                ' wrap.
                RaiseEvent enviarLoteCupomCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A one-way operation in the non-binding namespace. Its Invoke result is discarded below.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", OneWay:=true, Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Sub consultarNotaFiscal(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://ws.pc.gif.com.br/")> ByVal consultarNotaFiscalRequest As consultarNotaFiscalRequest)
            ' Despite being a query, this is one-way, so it returns no data. obterNotaFiscal and
            ' obterNotaFiscalXml are the request-response forms.
            Me.Invoke("consultarNotaFiscal", New Object() {consultarNotaFiscalRequest})
        End Sub
        
        ''' <summary>
        ''' Forwards with no state object.
        ''' </summary>
        Public Overloads Sub consultarNotaFiscalAsync(ByVal consultarNotaFiscalRequest As consultarNotaFiscalRequest)
            Me.consultarNotaFiscalAsync(consultarNotaFiscalRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the one-way consultarNotaFiscal. Its completed event can report success, failure
        ''' or cancellation, but never data.
        ''' </summary>
        Public Overloads Sub consultarNotaFiscalAsync(ByVal consultarNotaFiscalRequest As consultarNotaFiscalRequest, ByVal userState As Object)
            ' The callback is created on the first asynchronous call.
            If (Me.consultarNotaFiscalOperationCompleted Is Nothing) Then
                Me.consultarNotaFiscalOperationCompleted = AddressOf Me.OnconsultarNotaFiscalOperationCompleted
            End If
            ' Returns as soon as the call has been queued.
            Me.InvokeAsync("consultarNotaFiscal", New Object() {consultarNotaFiscalRequest}, Me.consultarNotaFiscalOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The completion callback for consultarNotaFiscal.
        ''' </summary>
        Private Sub OnconsultarNotaFiscalOperationCompleted(ByVal arg As Object)
            ' Skipped when no handler is attached.
            If (Not (Me.consultarNotaFiscalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Only error, cancellation and state are forwarded.
                RaiseEvent consultarNotaFiscalCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A request-response operation, with the bare body in the same namespace as
        ''' enviarLoteNotas.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function obterNotaFiscalXml(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://ws.pc.gif.com.br/")> ByVal obterNotaFiscalXmlRequest As obterNotaFiscalXmlRequest) As <System.Xml.Serialization.XmlElementAttribute("obterNotaFiscalXmlResponse", [Namespace]:="http://ws.pc.gif.com.br/")> obterNotaFiscalXmlResponse
            ' Blocks until the XML response arrives; a fault surfaces as an exception.
            Dim results() As Object = Me.Invoke("obterNotaFiscalXml", New Object() {obterNotaFiscalXmlRequest})
            ' The single reply element is cast to the response type. A missing element gives
            ' Nothing.
            Return CType(results(0),obterNotaFiscalXmlResponse)
        End Function
        
        ''' <summary>
        ''' Forwards with no state object.
        ''' </summary>
        Public Overloads Sub obterNotaFiscalXmlAsync(ByVal obterNotaFiscalXmlRequest As obterNotaFiscalXmlRequest)
            Me.obterNotaFiscalXmlAsync(obterNotaFiscalXmlRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts obterNotaFiscalXml without blocking. The reply arrives through
        ''' obterNotaFiscalXmlCompleted.
        ''' </summary>
        Public Overloads Sub obterNotaFiscalXmlAsync(ByVal obterNotaFiscalXmlRequest As obterNotaFiscalXmlRequest, ByVal userState As Object)
            ' The callback is created lazily, once.
            If (Me.obterNotaFiscalXmlOperationCompleted Is Nothing) Then
                Me.obterNotaFiscalXmlOperationCompleted = AddressOf Me.OnobterNotaFiscalXmlOperationCompleted
            End If
            ' A one-element argument array matches the single bare parameter.
            Me.InvokeAsync("obterNotaFiscalXml", New Object() {obterNotaFiscalXmlRequest}, Me.obterNotaFiscalXmlOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The completion callback for obterNotaFiscalXml.
        ''' </summary>
        Private Sub OnobterNotaFiscalXmlOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the result is dropped.
            If (Not (Me.obterNotaFiscalXmlCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed arguments wrap Results so the XML reply can be read from them.
                RaiseEvent obterNotaFiscalXmlCompleted(Me, New obterNotaFiscalXmlCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' One-way, with its request element in the binding's namespace.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", OneWay:=true, Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Sub RecepcionarLoteRpsSincrono(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://nfse.abrasf.org.br")> ByVal RecepcionarLoteRpsSincronoRequest As RecepcionarLoteRpsSincronoRequest)
            ' Marked OneWay in spite of its name, so this call returns no data.
            Me.Invoke("RecepcionarLoteRpsSincrono", New Object() {RecepcionarLoteRpsSincronoRequest})
        End Sub
        
        ''' <summary>
        ''' Forwards with no state object.
        ''' </summary>
        Public Overloads Sub RecepcionarLoteRpsSincronoAsync(ByVal RecepcionarLoteRpsSincronoRequest As RecepcionarLoteRpsSincronoRequest)
            Me.RecepcionarLoteRpsSincronoAsync(RecepcionarLoteRpsSincronoRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the one-way RecepcionarLoteRpsSincrono without blocking. Completion carries no
        ''' data.
        ''' </summary>
        Public Overloads Sub RecepcionarLoteRpsSincronoAsync(ByVal RecepcionarLoteRpsSincronoRequest As RecepcionarLoteRpsSincronoRequest, ByVal userState As Object)
            ' The callback is created on the first asynchronous call.
            If (Me.RecepcionarLoteRpsSincronoOperationCompleted Is Nothing) Then
                Me.RecepcionarLoteRpsSincronoOperationCompleted = AddressOf Me.OnRecepcionarLoteRpsSincronoOperationCompleted
            End If
            ' Queued without blocking, like the other asynchronous calls.
            Me.InvokeAsync("RecepcionarLoteRpsSincrono", New Object() {RecepcionarLoteRpsSincronoRequest}, Me.RecepcionarLoteRpsSincronoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The completion callback for RecepcionarLoteRpsSincrono.
        ''' </summary>
        Private Sub OnRecepcionarLoteRpsSincronoOperationCompleted(ByVal arg As Object)
            ' Skipped when nobody listens.
            If (Not (Me.RecepcionarLoteRpsSincronoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Only error, cancellation and state are reported; there is no result to pass on.
                RaiseEvent RecepcionarLoteRpsSincronoCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' One-way, with its request element in the binding's namespace.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", OneWay:=true, Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Sub CancelarNfse(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://nfse.abrasf.org.br")> ByVal CancelarNfseRequest As CancelarNfseRequest)
            ' This is one-way: the cancellation request is sent and its outcome never reaches the
            ' caller. cancelarNotaFiscal does return a response.
            Me.Invoke("CancelarNfse", New Object() {CancelarNfseRequest})
        End Sub
        
        ''' <summary>
        ''' Forwards with no state object.
        ''' </summary>
        Public Overloads Sub CancelarNfseAsync(ByVal CancelarNfseRequest As CancelarNfseRequest)
            Me.CancelarNfseAsync(CancelarNfseRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the one-way CancelarNfse. Its event shows only whether the send succeeded.
        ''' </summary>
        Public Overloads Sub CancelarNfseAsync(ByVal CancelarNfseRequest As CancelarNfseRequest, ByVal userState As Object)
            ' The callback is created on the first asynchronous call.
            If (Me.CancelarNfseOperationCompleted Is Nothing) Then
                Me.CancelarNfseOperationCompleted = AddressOf Me.OnCancelarNfseOperationCompleted
            End If
            ' Returns once the call has been queued.
            Me.InvokeAsync("CancelarNfse", New Object() {CancelarNfseRequest}, Me.CancelarNfseOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The completion callback for CancelarNfse.
        ''' </summary>
        Private Sub OnCancelarNfseOperationCompleted(ByVal arg As Object)
            ' Skipped when no handler is attached.
            If (Not (Me.CancelarNfseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Only error, cancellation and state are reported; there is no result to pass on.
                RaiseEvent CancelarNfseCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A request-response operation with the same body style and namespace as obterNotasEmPDF.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function obterNotasEmPNG(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://ws.pc.gif.com.br/")> ByVal obterNotasEmPNGRequest As obterNotasEmPNGRequest) As <System.Xml.Serialization.XmlElementAttribute("obterNotasEmPNGResponse", [Namespace]:="http://ws.pc.gif.com.br/")> obterNotasEmPNGResponse
            ' Blocks until the PNG response arrives; a fault surfaces as an exception.
            Dim results() As Object = Me.Invoke("obterNotasEmPNG", New Object() {obterNotasEmPNGRequest})
            ' The single reply element is cast. A missing element yields Nothing.
            Return CType(results(0),obterNotasEmPNGResponse)
        End Function
        
        ''' <summary>
        ''' Forwards with no state object.
        ''' </summary>
        Public Overloads Sub obterNotasEmPNGAsync(ByVal obterNotasEmPNGRequest As obterNotasEmPNGRequest)
            Me.obterNotasEmPNGAsync(obterNotasEmPNGRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts obterNotasEmPNG without blocking. The reply arrives through
        ''' obterNotasEmPNGCompleted.
        ''' </summary>
        Public Overloads Sub obterNotasEmPNGAsync(ByVal obterNotasEmPNGRequest As obterNotasEmPNGRequest, ByVal userState As Object)
            ' The callback is created once per proxy.
            If (Me.obterNotasEmPNGOperationCompleted Is Nothing) Then
                Me.obterNotasEmPNGOperationCompleted = AddressOf Me.OnobterNotasEmPNGOperationCompleted
            End If
            ' The request is wrapped as the single bare body parameter.
            Me.InvokeAsync("obterNotasEmPNG", New Object() {obterNotasEmPNGRequest}, Me.obterNotasEmPNGOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The completion callback for obterNotasEmPNG.
        ''' </summary>
        Private Sub OnobterNotasEmPNGOperationCompleted(ByVal arg As Object)
            ' Skipped when no handler is attached.
            If (Not (Me.obterNotasEmPNGCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed arguments wrap Results so the PNG reply can be read from them.
                RaiseEvent obterNotasEmPNGCompleted(Me, New obterNotasEmPNGCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A one-way operation in the non-binding namespace.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", OneWay:=true, Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Sub inutilizacao(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://ws.pc.gif.com.br/")> ByVal inutilizacaoRequest As inutilizacaoRequest)
            ' This is one-way, so it returns no confirmation.
            Me.Invoke("inutilizacao", New Object() {inutilizacaoRequest})
        End Sub
        
        ''' <summary>
        ''' Forwards with no state object.
        ''' </summary>
        Public Overloads Sub inutilizacaoAsync(ByVal inutilizacaoRequest As inutilizacaoRequest)
            Me.inutilizacaoAsync(inutilizacaoRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the one-way inutilizacao. Completion carries no reply data.
        ''' </summary>
        Public Overloads Sub inutilizacaoAsync(ByVal inutilizacaoRequest As inutilizacaoRequest, ByVal userState As Object)
            ' The callback is created on the first asynchronous call.
            If (Me.inutilizacaoOperationCompleted Is Nothing) Then
                Me.inutilizacaoOperationCompleted = AddressOf Me.OninutilizacaoOperationCompleted
            End If
            ' Queued without blocking.
            Me.InvokeAsync("inutilizacao", New Object() {inutilizacaoRequest}, Me.inutilizacaoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The completion callback for inutilizacao.
        ''' </summary>
        Private Sub OninutilizacaoOperationCompleted(ByVal arg As Object)
            ' Skipped when nobody listens.
            If (Not (Me.inutilizacaoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Plain AsyncCompletedEventArgs, because a one-way call has no result.
                RaiseEvent inutilizacaoCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A request-response operation in the same namespace as enviarLoteNotas, with a bare
        ''' literal body.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function cancelarLote(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://ws.pc.gif.com.br/")> ByVal cancelarLoteRequest As cancelarLoteRequest) As <System.Xml.Serialization.XmlElementAttribute("cancelarLoteResponse", [Namespace]:="http://ws.pc.gif.com.br/")> cancelarLoteResponse
            ' Blocks for the batch cancellation response, which is cast to its response type.
            Dim results() As Object = Me.Invoke("cancelarLote", New Object() {cancelarLoteRequest})
            ' The reply element is cast from index 0. A missing element gives Nothing.
            Return CType(results(0),cancelarLoteResponse)
        End Function
        
        ''' <summary>
        ''' Forwards with no state object.
        ''' </summary>
        Public Overloads Sub cancelarLoteAsync(ByVal cancelarLoteRequest As cancelarLoteRequest)
            Me.cancelarLoteAsync(cancelarLoteRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts cancelarLote without blocking. The reply arrives through cancelarLoteCompleted.
        ''' </summary>
        Public Overloads Sub cancelarLoteAsync(ByVal cancelarLoteRequest As cancelarLoteRequest, ByVal userState As Object)
            ' The callback is created lazily.
            If (Me.cancelarLoteOperationCompleted Is Nothing) Then
                Me.cancelarLoteOperationCompleted = AddressOf Me.OncancelarLoteOperationCompleted
            End If
            ' Each pending call needs its own userState.
            Me.InvokeAsync("cancelarLote", New Object() {cancelarLoteRequest}, Me.cancelarLoteOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The completion callback for cancelarLote.
        ''' </summary>
        Private Sub OncancelarLoteOperationCompleted(ByVal arg As Object)
            ' Skipped when no handler is attached.
            If (Not (Me.cancelarLoteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed arguments carry the batch cancellation reply.
                RaiseEvent cancelarLoteCompleted(Me, New cancelarLoteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' One-way, with its request element in the binding's namespace.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", OneWay:=true, Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Sub ConsultarNfseFaixa(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://nfse.abrasf.org.br")> ByVal ConsultarNfseFaixaRequest As ConsultarNfseFaixaRequest)
            ' A one-way range query, so the matching invoices are not returned here.
            Me.Invoke("ConsultarNfseFaixa", New Object() {ConsultarNfseFaixaRequest})
        End Sub
        
        ''' <summary>
        ''' Forwards with no state object.
        ''' </summary>
        Public Overloads Sub ConsultarNfseFaixaAsync(ByVal ConsultarNfseFaixaRequest As ConsultarNfseFaixaRequest)
            Me.ConsultarNfseFaixaAsync(ConsultarNfseFaixaRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the one-way ConsultarNfseFaixa. Its event reports no matching data.
        ''' </summary>
        Public Overloads Sub ConsultarNfseFaixaAsync(ByVal ConsultarNfseFaixaRequest As ConsultarNfseFaixaRequest, ByVal userState As Object)
            ' The callback is created on the first asynchronous call.
            If (Me.ConsultarNfseFaixaOperationCompleted Is Nothing) Then
                Me.ConsultarNfseFaixaOperationCompleted = AddressOf Me.OnConsultarNfseFaixaOperationCompleted
            End If
            ' Returns once the call has been queued.
            Me.InvokeAsync("ConsultarNfseFaixa", New Object() {ConsultarNfseFaixaRequest}, Me.ConsultarNfseFaixaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The completion callback for ConsultarNfseFaixa.
        ''' </summary>
        Private Sub OnConsultarNfseFaixaOperationCompleted(ByVal arg As Object)
            ' Skipped when nobody listens.
            If (Not (Me.ConsultarNfseFaixaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Only error, cancellation and state are forwarded.
                RaiseEvent ConsultarNfseFaixaCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A request-response operation with a bare literal body, in the same namespace as
        ''' enviarLoteNotas.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function obterNotaFiscal(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://ws.pc.gif.com.br/")> ByVal obterNotaFiscalRequest As obterNotaFiscalRequest) As <System.Xml.Serialization.XmlElementAttribute("obterNotaFiscalResponse", [Namespace]:="http://ws.pc.gif.com.br/")> obterNotaFiscalResponse
            ' Blocks until the invoice response arrives; a fault surfaces as an exception.
            Dim results() As Object = Me.Invoke("obterNotaFiscal", New Object() {obterNotaFiscalRequest})
            ' The single reply element is cast to the response type, and a missing element yields
            ' Nothing.
            Return CType(results(0),obterNotaFiscalResponse)
        End Function
        
        ''' <summary>
        ''' Forwards with no state object.
        ''' </summary>
        Public Overloads Sub obterNotaFiscalAsync(ByVal obterNotaFiscalRequest As obterNotaFiscalRequest)
            Me.obterNotaFiscalAsync(obterNotaFiscalRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts obterNotaFiscal without blocking. The reply arrives through
        ''' obterNotaFiscalCompleted.
        ''' </summary>
        Public Overloads Sub obterNotaFiscalAsync(ByVal obterNotaFiscalRequest As obterNotaFiscalRequest, ByVal userState As Object)
            ' The callback is created once per proxy.
            If (Me.obterNotaFiscalOperationCompleted Is Nothing) Then
                Me.obterNotaFiscalOperationCompleted = AddressOf Me.OnobterNotaFiscalOperationCompleted
            End If
            ' The request is wrapped as the single bare parameter.
            Me.InvokeAsync("obterNotaFiscal", New Object() {obterNotaFiscalRequest}, Me.obterNotaFiscalOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The completion callback for obterNotaFiscal.
        ''' </summary>
        Private Sub OnobterNotaFiscalOperationCompleted(ByVal arg As Object)
            ' Skipped when no handler is attached.
            If (Not (Me.obterNotaFiscalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed arguments wrap Results, Error, Cancelled and UserState.
                RaiseEvent obterNotaFiscalCompleted(Me, New obterNotaFiscalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' One-way, with its request element in the binding's namespace.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", OneWay:=true, Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Sub SubstituirNfse(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://nfse.abrasf.org.br")> ByVal SubstituirNfseRequest As SubstituirNfseRequest)
            ' This is one-way: the replacement is sent without a readable reply.
            Me.Invoke("SubstituirNfse", New Object() {SubstituirNfseRequest})
        End Sub
        
        ''' <summary>
        ''' Forwards with no state object.
        ''' </summary>
        Public Overloads Sub SubstituirNfseAsync(ByVal SubstituirNfseRequest As SubstituirNfseRequest)
            Me.SubstituirNfseAsync(SubstituirNfseRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the one-way SubstituirNfse. Completion carries no reply data.
        ''' </summary>
        Public Overloads Sub SubstituirNfseAsync(ByVal SubstituirNfseRequest As SubstituirNfseRequest, ByVal userState As Object)
            ' The callback is created on the first asynchronous call.
            If (Me.SubstituirNfseOperationCompleted Is Nothing) Then
                Me.SubstituirNfseOperationCompleted = AddressOf Me.OnSubstituirNfseOperationCompleted
            End If
            ' Queued without blocking.
            Me.InvokeAsync("SubstituirNfse", New Object() {SubstituirNfseRequest}, Me.SubstituirNfseOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The completion callback for SubstituirNfse.
        ''' </summary>
        Private Sub OnSubstituirNfseOperationCompleted(ByVal arg As Object)
            ' Skipped when nobody listens.
            If (Not (Me.SubstituirNfseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Plain AsyncCompletedEventArgs, because no result exists.
                RaiseEvent SubstituirNfseCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Request-response, with the bare body in the same namespace as enviarLoteNotas.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function cancelarNotaFiscal(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://ws.pc.gif.com.br/")> ByVal cancelarNotaFiscalRequest As cancelarNotaFiscalRequest) As <System.Xml.Serialization.XmlElementAttribute("cancelarNotaFiscalResponse", [Namespace]:="http://ws.pc.gif.com.br/")> cancelarNotaFiscalResponse
            ' A request-response cancellation, unlike the one-way CancelarNfse.
            Dim results() As Object = Me.Invoke("cancelarNotaFiscal", New Object() {cancelarNotaFiscalRequest})
            ' The reply element is cast from index 0. A missing element gives Nothing.
            Return CType(results(0),cancelarNotaFiscalResponse)
        End Function
        
        ''' <summary>
        ''' Forwards with no state object.
        ''' </summary>
        Public Overloads Sub cancelarNotaFiscalAsync(ByVal cancelarNotaFiscalRequest As cancelarNotaFiscalRequest)
            Me.cancelarNotaFiscalAsync(cancelarNotaFiscalRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts cancelarNotaFiscal without blocking. The reply arrives through
        ''' cancelarNotaFiscalCompleted.
        ''' </summary>
        Public Overloads Sub cancelarNotaFiscalAsync(ByVal cancelarNotaFiscalRequest As cancelarNotaFiscalRequest, ByVal userState As Object)
            ' The callback is created lazily, once.
            If (Me.cancelarNotaFiscalOperationCompleted Is Nothing) Then
                Me.cancelarNotaFiscalOperationCompleted = AddressOf Me.OncancelarNotaFiscalOperationCompleted
            End If
            ' Each concurrent call needs its own userState.
            Me.InvokeAsync("cancelarNotaFiscal", New Object() {cancelarNotaFiscalRequest}, Me.cancelarNotaFiscalOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The completion callback for cancelarNotaFiscal.
        ''' </summary>
        Private Sub OncancelarNotaFiscalOperationCompleted(ByVal arg As Object)
            ' Skipped when no handler is attached.
            If (Not (Me.cancelarNotaFiscalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed arguments carry the cancellation reply.
                RaiseEvent cancelarNotaFiscalCompleted(Me, New cancelarNotaFiscalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' One-way, with its request element in the binding's namespace.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", OneWay:=true, Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Sub ConsultarNfseServicoPrestado(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://nfse.abrasf.org.br")> ByVal ConsultarNfseServicoPrestadoRequest As ConsultarNfseServicoPrestadoRequest)
            ' A one-way query, so it returns no data to the caller.
            Me.Invoke("ConsultarNfseServicoPrestado", New Object() {ConsultarNfseServicoPrestadoRequest})
        End Sub
        
        ''' <summary>
        ''' Forwards with no state object.
        ''' </summary>
        Public Overloads Sub ConsultarNfseServicoPrestadoAsync(ByVal ConsultarNfseServicoPrestadoRequest As ConsultarNfseServicoPrestadoRequest)
            Me.ConsultarNfseServicoPrestadoAsync(ConsultarNfseServicoPrestadoRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the one-way ConsultarNfseServicoPrestado. Its event never carries query results.
        ''' </summary>
        Public Overloads Sub ConsultarNfseServicoPrestadoAsync(ByVal ConsultarNfseServicoPrestadoRequest As ConsultarNfseServicoPrestadoRequest, ByVal userState As Object)
            ' The callback is created on the first asynchronous call.
            If (Me.ConsultarNfseServicoPrestadoOperationCompleted Is Nothing) Then
                Me.ConsultarNfseServicoPrestadoOperationCompleted = AddressOf Me.OnConsultarNfseServicoPrestadoOperationCompleted
            End If
            ' Returns once the call has been queued.
            Me.InvokeAsync("ConsultarNfseServicoPrestado", New Object() {ConsultarNfseServicoPrestadoRequest}, Me.ConsultarNfseServicoPrestadoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The completion callback for ConsultarNfseServicoPrestado.
        ''' </summary>
        Private Sub OnConsultarNfseServicoPrestadoOperationCompleted(ByVal arg As Object)
            ' Skipped when nobody listens.
            If (Not (Me.ConsultarNfseServicoPrestadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Only error, cancellation and state are forwarded.
                RaiseEvent ConsultarNfseServicoPrestadoCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A one-way operation in the non-binding namespace.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", OneWay:=true, Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Sub corrigirNFSe(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://ws.pc.gif.com.br/")> ByVal corrigirNFSeRequest As corrigirNFSeRequest)
            ' This is one-way, so the correction's outcome never reaches the caller.
            Me.Invoke("corrigirNFSe", New Object() {corrigirNFSeRequest})
        End Sub
        
        ''' <summary>
        ''' Forwards with no state object.
        ''' </summary>
        Public Overloads Sub corrigirNFSeAsync(ByVal corrigirNFSeRequest As corrigirNFSeRequest)
            Me.corrigirNFSeAsync(corrigirNFSeRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the one-way corrigirNFSe. Completion carries no reply data.
        ''' </summary>
        Public Overloads Sub corrigirNFSeAsync(ByVal corrigirNFSeRequest As corrigirNFSeRequest, ByVal userState As Object)
            ' The callback is created on the first asynchronous call.
            If (Me.corrigirNFSeOperationCompleted Is Nothing) Then
                Me.corrigirNFSeOperationCompleted = AddressOf Me.OncorrigirNFSeOperationCompleted
            End If
            ' Queued without blocking.
            Me.InvokeAsync("corrigirNFSe", New Object() {corrigirNFSeRequest}, Me.corrigirNFSeOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The completion callback for corrigirNFSe.
        ''' </summary>
        Private Sub OncorrigirNFSeOperationCompleted(ByVal arg As Object)
            ' Skipped when no handler is attached.
            If (Not (Me.corrigirNFSeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Plain AsyncCompletedEventArgs, because a one-way call has no result.
                RaiseEvent corrigirNFSeCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' One-way, with its request element in the binding's namespace.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", OneWay:=true, Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Sub GerarNfse(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://nfse.abrasf.org.br")> ByVal GerarNfseRequest As GerarNfseRequest)
            ' This is one-way: the generation request is sent and no invoice comes back.
            Me.Invoke("GerarNfse", New Object() {GerarNfseRequest})
        End Sub
        
        ''' <summary>
        ''' Forwards with no state object.
        ''' </summary>
        Public Overloads Sub GerarNfseAsync(ByVal GerarNfseRequest As GerarNfseRequest)
            Me.GerarNfseAsync(GerarNfseRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the one-way GerarNfse. Its event reports only success, failure or cancellation.
        ''' </summary>
        Public Overloads Sub GerarNfseAsync(ByVal GerarNfseRequest As GerarNfseRequest, ByVal userState As Object)
            ' The callback is created on the first asynchronous call.
            If (Me.GerarNfseOperationCompleted Is Nothing) Then
                Me.GerarNfseOperationCompleted = AddressOf Me.OnGerarNfseOperationCompleted
            End If
            ' Returns once the call has been queued.
            Me.InvokeAsync("GerarNfse", New Object() {GerarNfseRequest}, Me.GerarNfseOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The completion callback for GerarNfse.
        ''' </summary>
        Private Sub OnGerarNfseOperationCompleted(ByVal arg As Object)
            ' Skipped when nobody listens.
            If (Not (Me.GerarNfseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Only error, cancellation and state are forwarded.
                RaiseEvent GerarNfseCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' One-way, with its request element in the binding's namespace.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", OneWay:=true, Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Sub ConsultarNfseServicoTomado(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://nfse.abrasf.org.br")> ByVal ConsultarNfseServicoTomadoRequest As ConsultarNfseServicoTomadoRequest)
            ' A one-way query, so it returns no data to the caller.
            Me.Invoke("ConsultarNfseServicoTomado", New Object() {ConsultarNfseServicoTomadoRequest})
        End Sub
        
        ''' <summary>
        ''' Forwards with no state object.
        ''' </summary>
        Public Overloads Sub ConsultarNfseServicoTomadoAsync(ByVal ConsultarNfseServicoTomadoRequest As ConsultarNfseServicoTomadoRequest)
            Me.ConsultarNfseServicoTomadoAsync(ConsultarNfseServicoTomadoRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the one-way ConsultarNfseServicoTomado. Its event never carries query results.
        ''' </summary>
        Public Overloads Sub ConsultarNfseServicoTomadoAsync(ByVal ConsultarNfseServicoTomadoRequest As ConsultarNfseServicoTomadoRequest, ByVal userState As Object)
            ' The callback is created on the first asynchronous call.
            If (Me.ConsultarNfseServicoTomadoOperationCompleted Is Nothing) Then
                Me.ConsultarNfseServicoTomadoOperationCompleted = AddressOf Me.OnConsultarNfseServicoTomadoOperationCompleted
            End If
            ' Queued without blocking.
            Me.InvokeAsync("ConsultarNfseServicoTomado", New Object() {ConsultarNfseServicoTomadoRequest}, Me.ConsultarNfseServicoTomadoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The completion callback for ConsultarNfseServicoTomado.
        ''' </summary>
        Private Sub OnConsultarNfseServicoTomadoOperationCompleted(ByVal arg As Object)
            ' Skipped when no handler is attached.
            If (Not (Me.ConsultarNfseServicoTomadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Plain AsyncCompletedEventArgs, because no result exists.
                RaiseEvent ConsultarNfseServicoTomadoCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' One-way, with its request element in the binding's namespace.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", OneWay:=true, Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Sub ConsultarNfsePorRps(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://nfse.abrasf.org.br")> ByVal ConsultarNfsePorRpsRequest As ConsultarNfsePorRpsRequest)
            ' A one-way query, so it returns no data to the caller.
            Me.Invoke("ConsultarNfsePorRps", New Object() {ConsultarNfsePorRpsRequest})
        End Sub
        
        ''' <summary>
        ''' Forwards with no state object.
        ''' </summary>
        Public Overloads Sub ConsultarNfsePorRpsAsync(ByVal ConsultarNfsePorRpsRequest As ConsultarNfsePorRpsRequest)
            Me.ConsultarNfsePorRpsAsync(ConsultarNfsePorRpsRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the one-way ConsultarNfsePorRps. Its event never carries query results.
        ''' </summary>
        Public Overloads Sub ConsultarNfsePorRpsAsync(ByVal ConsultarNfsePorRpsRequest As ConsultarNfsePorRpsRequest, ByVal userState As Object)
            ' The callback is created on the first asynchronous call.
            If (Me.ConsultarNfsePorRpsOperationCompleted Is Nothing) Then
                Me.ConsultarNfsePorRpsOperationCompleted = AddressOf Me.OnConsultarNfsePorRpsOperationCompleted
            End If
            ' Returns once the call has been queued.
            Me.InvokeAsync("ConsultarNfsePorRps", New Object() {ConsultarNfsePorRpsRequest}, Me.ConsultarNfsePorRpsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The completion callback for ConsultarNfsePorRps.
        ''' </summary>
        Private Sub OnConsultarNfsePorRpsOperationCompleted(ByVal arg As Object)
            ' Skipped when nobody listens.
            If (Not (Me.ConsultarNfsePorRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Only error, cancellation and state are forwarded.
                RaiseEvent ConsultarNfsePorRpsCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' One-way, with its request element in the binding's namespace. It is the last of the
        ''' capitalised operations, all of which are one-way.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", OneWay:=true, Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Sub ConsultarLoteRps(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://nfse.abrasf.org.br")> ByVal ConsultarLoteRpsRequest As ConsultarLoteRpsRequest)
            ' A one-way query, so it returns no data to the caller.
            Me.Invoke("ConsultarLoteRps", New Object() {ConsultarLoteRpsRequest})
        End Sub
        
        ''' <summary>
        ''' Forwards with no state object.
        ''' </summary>
        Public Overloads Sub ConsultarLoteRpsAsync(ByVal ConsultarLoteRpsRequest As ConsultarLoteRpsRequest)
            Me.ConsultarLoteRpsAsync(ConsultarLoteRpsRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the one-way ConsultarLoteRps. Its event never carries query results.
        ''' </summary>
        Public Overloads Sub ConsultarLoteRpsAsync(ByVal ConsultarLoteRpsRequest As ConsultarLoteRpsRequest, ByVal userState As Object)
            ' The callback is created on the first asynchronous call.
            If (Me.ConsultarLoteRpsOperationCompleted Is Nothing) Then
                Me.ConsultarLoteRpsOperationCompleted = AddressOf Me.OnConsultarLoteRpsOperationCompleted
            End If
            ' Queued without blocking.
            Me.InvokeAsync("ConsultarLoteRps", New Object() {ConsultarLoteRpsRequest}, Me.ConsultarLoteRpsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The completion callback for ConsultarLoteRps.
        ''' </summary>
        Private Sub OnConsultarLoteRpsOperationCompleted(ByVal arg As Object)
            ' Skipped when no handler is attached.
            If (Not (Me.ConsultarLoteRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Plain AsyncCompletedEventArgs, because a one-way call has no result.
                RaiseEvent ConsultarLoteRpsCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The base CancelAsync is protected; Shadows republishes it as public. It cancels the
        ''' pending asynchronous call that was started with this same userState object, and that
        ''' call's completed event then reports Cancelled.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' This forwards the same state object the caller passed to the matching ...Async call.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Returns True only for an absolute address whose host is localhost, compared without
        ''' regard to case, and whose port is 1024 or above. The constructor and the Url setter use
        ''' it to decide whether credentials were chosen automatically.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A missing address counts as not local, so an unset Url never turns on default
            ' credentials.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                ' Not local, so neither the constructor nor the Url setter treats an unset address
                ' as localhost.
                Return false
            End If
            ' A relative or malformed address throws UriFormatException here. In the Url setter
            ' the new value is parsed only when the first two conditions already hold, because
            ' AndAlso stops at the first False.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Example: a localhost address on port 8080 passes both tests. A localhost address
            ' with no port uses the scheme default, such as 80, and fails the first test. A
            ' loopback IP literal fails the second test, because only the host name is compared.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                ' Both conditions hold, so the caller treats the endpoint as local.
                Return true
            End If
            ' Any other host, or a port below 1024, counts as not local.
            Return false
        End Function
    End Class
    
End Namespace
