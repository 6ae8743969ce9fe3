Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ws_nfse.rs.caxias.nfse
    
    ''' <summary>
    ''' A SOAP client in which every operation takes one string and returns one string. Each
    ''' operation is offered three ways: a blocking call, an ...Async call that reports through its
    ''' Completed event, and CancelAsync for stopping a pending asynchronous call. The binding
    ''' attribute ties the class to the binding named ServicosBinding in the service namespace.
    ''' DebuggerStepThrough makes the debugger step over these members, and the designer category
    ''' keeps Visual Studio from opening the class in the component designer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServicosBinding", [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class ServicosService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Holds one completion delegate per operation, filled on the first asynchronous call of
        ''' that operation.
        ''' </summary>
        Private anularNotaFiscalOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Like the field above, each completion delegate stays Nothing until the first ...Async
        ''' call of its operation and is only ever assigned, never cleared.
        ''' </summary>
        Private cancelarLoteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private cancelarNotaFiscalOperationCompleted As System.Threading.SendOrPostCallback
        
        Private consultarNotaFiscalOperationCompleted As System.Threading.SendOrPostCallback
        
        Private enviarLoteCupomOperationCompleted As System.Threading.SendOrPostCallback
        
        Private enviarLoteSolrifenOperationCompleted As System.Threading.SendOrPostCallback
        
        Private enviarLoteNotasOperationCompleted As System.Threading.SendOrPostCallback
        
        Private inutilizacaoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private obterCriticaLoteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private obterCriticaLoteSolrifenOperationCompleted As System.Threading.SendOrPostCallback
        
        Private obterLoteNotaFiscalOperationCompleted As System.Threading.SendOrPostCallback
        
        Private obterNotaFiscalOperationCompleted As System.Threading.SendOrPostCallback
        
        Private obterNotaFiscalXmlOperationCompleted As System.Threading.SendOrPostCallback
        
        Private obterNotasEmPDFOperationCompleted As System.Threading.SendOrPostCallback
        
        Private obterNotasEmPNGOperationCompleted As System.Threading.SendOrPostCallback
        
        Private obterNumeracaoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private obterReciboLoteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private obterStatusLoteSolrifenOperationCompleted As System.Threading.SendOrPostCallback
        
        Private pingOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This is True once the caller has assigned UseDefaultCredentials, or when the object was
        ''' built for a non-local address. While it is True, changing Url never touches the
        ''' credentials setting.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' The client starts pointed at the service address from My.Settings. Callers that need
        ''' another endpoint set Url after construction.
        ''' </summary>
        Public Sub New()
            ' The base constructor runs first, so the protocol's own defaults are in place before
            ' the shadowing Url setter runs below.
            MyBase.New
            ' This assignment goes through the shadowing Url setter while
            ' useDefaultCredentialsSetExplicitly still holds its default False. The address is
            ' read from settings once, here, so editing the setting later does not move a client
            ' that already exists.
            Me.Url = Global.QUAVOTRA.My.MySettings.Default.QUAVOTRA_ws_nfse_rs_caxias_nfse_ServicosService
            ' Worked cases: a settings value naming localhost on port 8080 takes the first branch.
            ' The same host on plain HTTP with no port (port 80), or any other host name, takes
            ' the second. A value that is not an absolute URI makes the Uri constructor inside the
            ' check throw UriFormatException, and construction fails.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Default credentials are sent automatically only for a local high-port address.
                ' The flag stays False so that a later move to a remote Url can withdraw them.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' Marking the setting as explicit means later Url changes leave
                ' UseDefaultCredentials as the base class or the caller set it.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows rather than overrides, so an assignment made through a base-class reference
        ''' skips the credentials check below.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Worked case: a client built on localhost port 8080 starts with the flag False.
                ' Setting Url to a remote host passes all three tests, so default credentials are
                ' withdrawn. Moving instead to localhost port 9000 fails the third test, and the
                ' credentials stay on. AndAlso stops at the first False, so the new value is
                ' parsed only when the first two tests pass.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes the base property directly so the explicit flag stays False.
                    ' Going through the shadowing property would record the change as the caller's
                    ' choice.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The test above reads MyBase.Url before this assignment. If it ran afterwards, it
                ' would compare the new address with itself.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property so that any assignment made through this type is recorded.
        ''' Code that holds the object as SoapHttpClientProtocol reaches the base property instead,
        ''' and its assignment is not recorded.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' Writing the value the property already holds, for example False over False,
                ' still marks the setting as explicit.
                MyBase.UseDefaultCredentials = value
                ' Once this is set, the Url setter never changes UseDefaultCredentials again, not
                ' even to False.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Raised once for each anularNotaFiscalAsync call that finishes, whether by success,
        ''' failure or cancellation, but only while a handler is attached.
        ''' </summary>
        Public Event anularNotaFiscalCompleted As anularNotaFiscalCompletedEventHandler
        
        ''' <summary>
        ''' Same contract as anularNotaFiscalCompleted. Each event below is raised only from the
        ''' completion handler of the ...Async method with the matching name.
        ''' </summary>
        Public Event cancelarLoteCompleted As cancelarLoteCompletedEventHandler
        
        Public Event cancelarNotaFiscalCompleted As cancelarNotaFiscalCompletedEventHandler
        
        Public Event consultarNotaFiscalCompleted As consultarNotaFiscalCompletedEventHandler
        
        Public Event enviarLoteCupomCompleted As enviarLoteCupomCompletedEventHandler
        
        Public Event enviarLoteSolrifenCompleted As enviarLoteSolrifenCompletedEventHandler
        
        Public Event enviarLoteNotasCompleted As enviarLoteNotasCompletedEventHandler
        
        Public Event inutilizacaoCompleted As inutilizacaoCompletedEventHandler
        
        Public Event obterCriticaLoteCompleted As obterCriticaLoteCompletedEventHandler
        
        Public Event obterCriticaLoteSolrifenCompleted As obterCriticaLoteSolrifenCompletedEventHandler
        
        Public Event obterLoteNotaFiscalCompleted As obterLoteNotaFiscalCompletedEventHandler
        
        Public Event obterNotaFiscalCompleted As obterNotaFiscalCompletedEventHandler
        
        Public Event obterNotaFiscalXmlCompleted As obterNotaFiscalXmlCompletedEventHandler
        
        Public Event obterNotasEmPDFCompleted As obterNotasEmPDFCompletedEventHandler
        
        Public Event obterNotasEmPNGCompleted As obterNotasEmPNGCompletedEventHandler
        
        Public Event obterNumeracaoCompleted As obterNumeracaoCompletedEventHandler
        
        Public Event obterReciboLoteCompleted As obterReciboLoteCompletedEventHandler
        
        Public Event obterStatusLoteSolrifenCompleted As obterStatusLoteSolrifenCompletedEventHandler
        
        ''' <summary>
        ''' The userState that pingCompleted carries is the one passed to pingAsync, or Nothing when
        ''' the one-argument overload was used.
        ''' </summary>
        Public Event pingCompleted As pingCompletedEventHandler
        
        ''' <summary>
        ''' RPC style with literal use: the request element is named after the operation in the
        ''' namespace above. The single argument goes as the element "xml", and the reply is read
        ''' from the element "return".
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://ws.pc.gif.com.br/", ResponseNamespace:="http://ws.pc.gif.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function anularNotaFiscal(ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' The name string must match this method's name, because Invoke looks up the SOAP
            ' attributes by that name. Renaming one without the other breaks the call. A SOAP
            ' fault from the server surfaces as a SoapException thrown from here.
            Dim results() As Object = Me.Invoke("anularNotaFiscal", New Object() {xml})
            ' Only the first result is read, because the operation declares a single string
            ' return.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passing Nothing as userState leaves no token that CancelAsync could use for this call.
        ''' </summary>
        Public Overloads Sub anularNotaFiscalAsync(ByVal xml As String)
            ' Routes through the two-argument overload, so both overloads share one code path and
            ' one completion delegate.
            Me.anularNotaFiscalAsync(xml, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState comes back unchanged in the Completed event arguments, and it is the token
        ''' CancelAsync takes. Give each call that is in flight at the same time its own value so
        ''' the two can be told apart.
        ''' </summary>
        Public Overloads Sub anularNotaFiscalAsync(ByVal xml As String, ByVal userState As Object)
            ' The completion delegate is created on first use and then kept, so later calls of
            ' this operation reuse the same instance.
            If (Me.anularNotaFiscalOperationCompleted Is Nothing) Then
                ' AddressOf binds the delegate to this instance, so the completion always runs on
                ' the client object that started the call.
                Me.anularNotaFiscalOperationCompleted = AddressOf Me.OnanularNotaFiscalOperationCompleted
            End If
            ' This returns at once. Completion is posted through the synchronization context
            ' captured when the call starts, so in a UI application the handler runs on the thread
            ' that made the call.
            Me.InvokeAsync("anularNotaFiscal", New Object() {xml}, Me.anularNotaFiscalOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Takes Object because it must match SendOrPostCallback. The base class calls it once for
        ''' each finished call, after posting it through the captured synchronization context.
        ''' </summary>
        Private Sub OnanularNotaFiscalOperationCompleted(ByVal arg As Object)
            ' If no handler is attached, the finished call is dropped silently, together with any
            ' error it ended with.
            If (Not (Me.anularNotaFiscalCompletedEvent) Is Nothing) Then
                ' The cast holds because this method is handed only to InvokeAsync, which
                ' completes with InvokeCompletedEventArgs.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState travel with the results. A handler should check
                ' Error and Cancelled before reading the result.
                RaiseEvent anularNotaFiscalCompleted(Me, New anularNotaFiscalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The empty first argument of SoapRpcMethodAttribute is the SOAPAction value. Every
        ''' operation in this class therefore goes out with the same empty action, and on the wire
        ''' the operations differ only by the name of the request element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://ws.pc.gif.com.br/", ResponseNamespace:="http://ws.pc.gif.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function cancelarLote(ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' Follows the same rule as anularNotaFiscal: the operation name string must stay equal
            ' to the method name.
            Dim results() As Object = Me.Invoke("cancelarLote", New Object() {xml})
            ' CType of Nothing gives Nothing, so a reply whose return slot is empty comes back as
            ' Nothing instead of raising an error. Callers should test for it before parsing.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' With this overload several pending cancelarLote calls all report userState Nothing, so
        ''' their completions cannot be told apart in the handler.
        ''' </summary>
        Public Overloads Sub cancelarLoteAsync(ByVal xml As String)
            Me.cancelarLoteAsync(xml, Nothing)
        End Sub
        
        Public Overloads Sub cancelarLoteAsync(ByVal xml As String, ByVal userState As Object)
            If (Me.cancelarLoteOperationCompleted Is Nothing) Then
                ' The check and the assignment use this operation's own field, so the delegates of
                ' different operations never mix.
                Me.cancelarLoteOperationCompleted = AddressOf Me.OncancelarLoteOperationCompleted
            End If
            ' A userState already held by a pending call makes InvokeAsync throw ArgumentException
            ' here, before any request goes out; later failures reach the caller only through
            ' cancelarLoteCompleted.
            Me.InvokeAsync("cancelarLote", New Object() {xml}, Me.cancelarLoteOperationCompleted, userState)
        End Sub
        
        Private Sub OncancelarLoteOperationCompleted(ByVal arg As Object)
            ' Comparison binds tighter than Not in Visual Basic, so this reads as Not (field Is
            ' Nothing). The field is the hidden delegate Visual Basic creates for the event under
            ' the event's name plus "Event".
            If (Not (Me.cancelarLoteCompletedEvent) Is Nothing) Then
                ' The cast throws InvalidCastException if the argument is anything else. No other
                ' caller passes one here.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler is read when the call finishes, not when it starts. A handler
                ' attached while the request is in flight still receives it, and one removed
                ' before then does not.
                RaiseEvent cancelarLoteCompleted(Me, New cancelarLoteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Invoke blocks the calling thread until the reply arrives or Timeout passes. Timeout
        ''' defaults to 100000 ms, that is 100 seconds, unless the caller changes it on the
        ''' instance.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://ws.pc.gif.com.br/", ResponseNamespace:="http://ws.pc.gif.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function cancelarNotaFiscal(ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' The argument is serialized as element text, so any XML markup inside the string is
            ' escaped as characters rather than nested as elements. The server sees it as a string
            ' value.
            Dim results() As Object = Me.Invoke("cancelarNotaFiscal", New Object() {xml})
            ' The return string is handed back exactly as deserialized. This client does no
            ' parsing or checking of its content.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub cancelarNotaFiscalAsync(ByVal xml As String)
            ' Passes Nothing as the token, so CancelAsync cannot single out this call from other
            ' calls made the same way.
            Me.cancelarNotaFiscalAsync(xml, Nothing)
        End Sub
        
        Public Overloads Sub cancelarNotaFiscalAsync(ByVal xml As String, ByVal userState As Object)
            If (Me.cancelarNotaFiscalOperationCompleted Is Nothing) Then
                Me.cancelarNotaFiscalOperationCompleted = AddressOf Me.OncancelarNotaFiscalOperationCompleted
            End If
            ' In an application with no synchronization context, such as a console program, the
            ' completion runs on a thread-pool thread rather than on the caller's thread.
            Me.InvokeAsync("cancelarNotaFiscal", New Object() {xml}, Me.cancelarNotaFiscalOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once per finished cancelarNotaFiscalAsync call, whether it succeeded, failed or was
        ''' cancelled.
        ''' </summary>
        Private Sub OncancelarNotaFiscalOperationCompleted(ByVal arg As Object)
            If (Not (Me.cancelarNotaFiscalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' RaiseEvent calls the attached handlers one after another on this thread. An
                ' exception thrown by a handler leaves this method, and later handlers do not run.
                RaiseEvent cancelarNotaFiscalCompleted(Me, New cancelarNotaFiscalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same request shape as the other operations: one element named "xml" inside a request
        ''' element named after the operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://ws.pc.gif.com.br/", ResponseNamespace:="http://ws.pc.gif.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function consultarNotaFiscal(ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' A transport failure such as a refused connection or a timeout surfaces as a
            ' WebException thrown from Invoke, as distinct from the SoapException for a server
            ' fault.
            Dim results() As Object = Me.Invoke("consultarNotaFiscal", New Object() {xml})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub consultarNotaFiscalAsync(ByVal xml As String)
            ' The one-argument overload exists only for convenience and adds no behaviour of its
            ' own.
            Me.consultarNotaFiscalAsync(xml, Nothing)
        End Sub
        
        Public Overloads Sub consultarNotaFiscalAsync(ByVal xml As String, ByVal userState As Object)
            If (Me.consultarNotaFiscalOperationCompleted Is Nothing) Then
                Me.consultarNotaFiscalOperationCompleted = AddressOf Me.OnconsultarNotaFiscalOperationCompleted
            End If
            ' The argument array is built fresh for each call, so nothing from an earlier request
            ' is reused.
            Me.InvokeAsync("consultarNotaFiscal", New Object() {xml}, Me.consultarNotaFiscalOperationCompleted, userState)
        End Sub
        
        Private Sub OnconsultarNotaFiscalOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the completion, including any Error it carries, goes
            ' nowhere.
            If (Not (Me.consultarNotaFiscalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The whole Results array is passed on. The event-args type decides which slot it
                ' exposes as the result.
                RaiseEvent consultarNotaFiscalCompleted(Me, New consultarNotaFiscalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Invoke and InvokeAsync look up this attribute through the method name given as a string,
        ''' so the attribute must stay on the method whose name matches that string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://ws.pc.gif.com.br/", ResponseNamespace:="http://ws.pc.gif.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function enviarLoteCupom(ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' The operation name string here and the one in enviarLoteCupomAsync must both stay
            ' equal to this method's name.
            Dim results() As Object = Me.Invoke("enviarLoteCupom", New Object() {xml})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub enviarLoteCupomAsync(ByVal xml As String)
            ' Delegates with a Nothing token. Handlers receive UserState Nothing for every call
            ' started here.
            Me.enviarLoteCupomAsync(xml, Nothing)
        End Sub
        
        Public Overloads Sub enviarLoteCupomAsync(ByVal xml As String, ByVal userState As Object)
            If (Me.enviarLoteCupomOperationCompleted Is Nothing) Then
                ' Built once and kept, so attaching or detaching enviarLoteCupomCompleted handlers
                ' later needs no change here.
                Me.enviarLoteCupomOperationCompleted = AddressOf Me.OnenviarLoteCupomOperationCompleted
            End If
            ' Returns before the reply arrives. The only way to get the result is the
            ' enviarLoteCupomCompleted event.
            Me.InvokeAsync("enviarLoteCupom", New Object() {xml}, Me.enviarLoteCupomOperationCompleted, userState)
        End Sub
        
        Private Sub OnenviarLoteCupomOperationCompleted(ByVal arg As Object)
            ' Checking the event field first avoids building an event-args object when no handler
            ' would see it.
            If (Not (Me.enviarLoteCupomCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The sender passed is this client, so one handler can serve several client
                ' instances and tell them apart by sender.
                RaiseEvent enviarLoteCupomCompleted(Me, New enviarLoteCupomCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same binding as the methods above: RPC style, literal use, the same namespaces and the
        ''' same empty action.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://ws.pc.gif.com.br/", ResponseNamespace:="http://ws.pc.gif.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function enviarLoteSolrifen(ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' A synchronous call holds the thread for the whole round trip. In a UI application
            ' the Async form keeps the interface responsive.
            Dim results() As Object = Me.Invoke("enviarLoteSolrifen", New Object() {xml})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub enviarLoteSolrifenAsync(ByVal xml As String)
            Me.enviarLoteSolrifenAsync(xml, Nothing)
        End Sub
        
        Public Overloads Sub enviarLoteSolrifenAsync(ByVal xml As String, ByVal userState As Object)
            If (Me.enviarLoteSolrifenOperationCompleted Is Nothing) Then
                Me.enviarLoteSolrifenOperationCompleted = AddressOf Me.OnenviarLoteSolrifenOperationCompleted
            End If
            ' Pending calls of this and other operations may overlap on the same client. Each one
            ' reports through its own event.
            Me.InvokeAsync("enviarLoteSolrifen", New Object() {xml}, Me.enviarLoteSolrifenOperationCompleted, userState)
        End Sub
        
        Private Sub OnenviarLoteSolrifenOperationCompleted(ByVal arg As Object)
            If (Not (Me.enviarLoteSolrifenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Cancelled reports whether CancelAsync stopped this call before its reply was
                ' used.
                RaiseEvent enviarLoteSolrifenCompleted(Me, New enviarLoteSolrifenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The string is sent as is. Any encoding or signing that the server expects has to be done
        ''' before this call.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://ws.pc.gif.com.br/", ResponseNamespace:="http://ws.pc.gif.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function enviarLoteNotas(ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' The single-element argument array matches the one parameter that the attribute
            ' binding describes.
            Dim results() As Object = Me.Invoke("enviarLoteNotas", New Object() {xml})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub enviarLoteNotasAsync(ByVal xml As String)
            Me.enviarLoteNotasAsync(xml, Nothing)
        End Sub
        
        Public Overloads Sub enviarLoteNotasAsync(ByVal xml As String, ByVal userState As Object)
            If (Me.enviarLoteNotasOperationCompleted Is Nothing) Then
                Me.enviarLoteNotasOperationCompleted = AddressOf Me.OnenviarLoteNotasOperationCompleted
            End If
            ' The userState goes with the call and comes back unchanged. The client never inspects
            ' it.
            Me.InvokeAsync("enviarLoteNotas", New Object() {xml}, Me.enviarLoteNotasOperationCompleted, userState)
        End Sub
        
        Private Sub OnenviarLoteNotasOperationCompleted(ByVal arg As Object)
            If (Not (Me.enviarLoteNotasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' If the call failed, Error holds the exception that the synchronous form would
                ' have thrown, such as a SoapException for a server fault.
                RaiseEvent enviarLoteNotasCompleted(Me, New enviarLoteNotasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Follows the same shape: one string in as "xml", one string back from "return".
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://ws.pc.gif.com.br/", ResponseNamespace:="http://ws.pc.gif.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function inutilizacao(ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' Synchronous form of inutilizacaoAsync. Both send the same request element.
            Dim results() As Object = Me.Invoke("inutilizacao", New Object() {xml})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub inutilizacaoAsync(ByVal xml As String)
            Me.inutilizacaoAsync(xml, Nothing)
        End Sub
        
        Public Overloads Sub inutilizacaoAsync(ByVal xml As String, ByVal userState As Object)
            If (Me.inutilizacaoOperationCompleted Is Nothing) Then
                Me.inutilizacaoOperationCompleted = AddressOf Me.OninutilizacaoOperationCompleted
            End If
            ' No timeout is passed here. The pending call is limited by the instance's Timeout,
            ' like the synchronous form.
            Me.InvokeAsync("inutilizacao", New Object() {xml}, Me.inutilizacaoOperationCompleted, userState)
        End Sub
        
        Private Sub OninutilizacaoOperationCompleted(ByVal arg As Object)
            If (Not (Me.inutilizacaoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The completion carries the caller's userState, so a handler shared by several
                ' pending calls can match each reply to its request.
                RaiseEvent inutilizacaoCompleted(Me, New inutilizacaoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same binding attribute as every operation in the class. Only the method name changes the
        ''' request element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://ws.pc.gif.com.br/", ResponseNamespace:="http://ws.pc.gif.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function obterCriticaLote(ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' SOAP faults and transport errors from this call reach the caller as exceptions,
            ' never as a returned string.
            Dim results() As Object = Me.Invoke("obterCriticaLote", New Object() {xml})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub obterCriticaLoteAsync(ByVal xml As String)
            Me.obterCriticaLoteAsync(xml, Nothing)
        End Sub
        
        Public Overloads Sub obterCriticaLoteAsync(ByVal xml As String, ByVal userState As Object)
            If (Me.obterCriticaLoteOperationCompleted Is Nothing) Then
                Me.obterCriticaLoteOperationCompleted = AddressOf Me.OnobterCriticaLoteOperationCompleted
            End If
            ' The operation name string must match the method name exactly, including case, for
            ' the attribute lookup to succeed.
            Me.InvokeAsync("obterCriticaLote", New Object() {xml}, Me.obterCriticaLoteOperationCompleted, userState)
        End Sub
        
        Private Sub OnobterCriticaLoteOperationCompleted(ByVal arg As Object)
            If (Not (Me.obterCriticaLoteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event-args object is created fresh for each completion, so handlers never
                ' share state between calls.
                RaiseEvent obterCriticaLoteCompleted(Me, New obterCriticaLoteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' One string in and one string back, like its neighbours. The name difference does not
        ''' change the wire shape beyond the element name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://ws.pc.gif.com.br/", ResponseNamespace:="http://ws.pc.gif.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function obterCriticaLoteSolrifen(ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            Dim results() As Object = Me.Invoke("obterCriticaLoteSolrifen", New Object() {xml})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub obterCriticaLoteSolrifenAsync(ByVal xml As String)
            Me.obterCriticaLoteSolrifenAsync(xml, Nothing)
        End Sub
        
        Public Overloads Sub obterCriticaLoteSolrifenAsync(ByVal xml As String, ByVal userState As Object)
            If (Me.obterCriticaLoteSolrifenOperationCompleted Is Nothing) Then
                Me.obterCriticaLoteSolrifenOperationCompleted = AddressOf Me.OnobterCriticaLoteSolrifenOperationCompleted
            End If
            ' Shares the client's pending-call table with every other operation, so a userState in
            ' use by any pending call is taken for this one too.
            Me.InvokeAsync("obterCriticaLoteSolrifen", New Object() {xml}, Me.obterCriticaLoteSolrifenOperationCompleted, userState)
        End Sub
        
        Private Sub OnobterCriticaLoteSolrifenOperationCompleted(ByVal arg As Object)
            If (Not (Me.obterCriticaLoteSolrifenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised on the context captured when obterCriticaLoteSolrifenAsync was called,
                ' not necessarily on the thread that started it.
                RaiseEvent obterCriticaLoteSolrifenCompleted(Me, New obterCriticaLoteSolrifenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Request and reply are both single strings. How the server reads the content is outside
        ''' this class.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://ws.pc.gif.com.br/", ResponseNamespace:="http://ws.pc.gif.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function obterLoteNotaFiscal(ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' The results array always has at least the return slot, which is read at index 0.
            Dim results() As Object = Me.Invoke("obterLoteNotaFiscal", New Object() {xml})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub obterLoteNotaFiscalAsync(ByVal xml As String)
            Me.obterLoteNotaFiscalAsync(xml, Nothing)
        End Sub
        
        Public Overloads Sub obterLoteNotaFiscalAsync(ByVal xml As String, ByVal userState As Object)
            If (Me.obterLoteNotaFiscalOperationCompleted Is Nothing) Then
                Me.obterLoteNotaFiscalOperationCompleted = AddressOf Me.OnobterLoteNotaFiscalOperationCompleted
            End If
            ' Calling this again before the first call finishes starts a second request. Nothing
            ' here waits for or replaces the first.
            Me.InvokeAsync("obterLoteNotaFiscal", New Object() {xml}, Me.obterLoteNotaFiscalOperationCompleted, userState)
        End Sub
        
        Private Sub OnobterLoteNotaFiscalOperationCompleted(ByVal arg As Object)
            If (Not (Me.obterLoteNotaFiscalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A handler should read the result only after checking Error and Cancelled on the
                ' arguments.
                RaiseEvent obterLoteNotaFiscalCompleted(Me, New obterLoteNotaFiscalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Shares the rules above: operation name string equal to the method name, argument sent as
        ''' "xml".
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://ws.pc.gif.com.br/", ResponseNamespace:="http://ws.pc.gif.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function obterNotaFiscal(ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            Dim results() As Object = Me.Invoke("obterNotaFiscal", New Object() {xml})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub obterNotaFiscalAsync(ByVal xml As String)
            Me.obterNotaFiscalAsync(xml, Nothing)
        End Sub
        
        Public Overloads Sub obterNotaFiscalAsync(ByVal xml As String, ByVal userState As Object)
            If (Me.obterNotaFiscalOperationCompleted Is Nothing) Then
                Me.obterNotaFiscalOperationCompleted = AddressOf Me.OnobterNotaFiscalOperationCompleted
            End If
            ' The completion delegate is the one stored in obterNotaFiscalOperationCompleted,
            ' built on the first call and reused afterwards.
            Me.InvokeAsync("obterNotaFiscal", New Object() {xml}, Me.obterNotaFiscalOperationCompleted, userState)
        End Sub
        
        Private Sub OnobterNotaFiscalOperationCompleted(ByVal arg As Object)
            If (Not (Me.obterNotaFiscalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes Results, Error, Cancelled and UserState straight through from the base
                ' class without changing them.
                RaiseEvent obterNotaFiscalCompleted(Me, New obterNotaFiscalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The reply is typed as String like every other operation. This client does no parsing of
        ''' its content.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://ws.pc.gif.com.br/", ResponseNamespace:="http://ws.pc.gif.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function obterNotaFiscalXml(ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' The synchronous form returns the text from the "return" element, or Nothing when
            ' that slot is empty.
            Dim results() As Object = Me.Invoke("obterNotaFiscalXml", New Object() {xml})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub obterNotaFiscalXmlAsync(ByVal xml As String)
            Me.obterNotaFiscalXmlAsync(xml, Nothing)
        End Sub
        
        Public Overloads Sub obterNotaFiscalXmlAsync(ByVal xml As String, ByVal userState As Object)
            If (Me.obterNotaFiscalXmlOperationCompleted Is Nothing) Then
                Me.obterNotaFiscalXmlOperationCompleted = AddressOf Me.OnobterNotaFiscalXmlOperationCompleted
            End If
            ' The same operation name string as the synchronous method, so both forms use the one
            ' attribute set.
            Me.InvokeAsync("obterNotaFiscalXml", New Object() {xml}, Me.obterNotaFiscalXmlOperationCompleted, userState)
        End Sub
        
        Private Sub OnobterNotaFiscalXmlOperationCompleted(ByVal arg As Object)
            If (Not (Me.obterNotaFiscalXmlCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent obterNotaFiscalXmlCompleted(Me, New obterNotaFiscalXmlCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The reply is typed as String like every other operation here, and this method does no
        ''' decoding of its content.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://ws.pc.gif.com.br/", ResponseNamespace:="http://ws.pc.gif.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function obterNotasEmPDF(ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            Dim results() As Object = Me.Invoke("obterNotasEmPDF", New Object() {xml})
            ' Any conversion of the returned string into other data is left to the caller.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub obterNotasEmPDFAsync(ByVal xml As String)
            Me.obterNotasEmPDFAsync(xml, Nothing)
        End Sub
        
        Public Overloads Sub obterNotasEmPDFAsync(ByVal xml As String, ByVal userState As Object)
            If (Me.obterNotasEmPDFOperationCompleted Is Nothing) Then
                Me.obterNotasEmPDFOperationCompleted = AddressOf Me.OnobterNotasEmPDFOperationCompleted
            End If
            ' Errors during the request surface in Error on obterNotasEmPDFCompleted, not as
            ' exceptions from this method.
            Me.InvokeAsync("obterNotasEmPDF", New Object() {xml}, Me.obterNotasEmPDFOperationCompleted, userState)
        End Sub
        
        Private Sub OnobterNotasEmPDFOperationCompleted(ByVal arg As Object)
            If (Not (Me.obterNotasEmPDFCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The arguments carry the raw Results array, which holds the reply string at index
                ' 0.
                RaiseEvent obterNotasEmPDFCompleted(Me, New obterNotasEmPDFCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same signature and binding as obterNotasEmPDF. Only the operation name differs.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://ws.pc.gif.com.br/", ResponseNamespace:="http://ws.pc.gif.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function obterNotasEmPNG(ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            Dim results() As Object = Me.Invoke("obterNotasEmPNG", New Object() {xml})
            ' Returned unchanged. Like the method above, it performs no decoding.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub obterNotasEmPNGAsync(ByVal xml As String)
            Me.obterNotasEmPNGAsync(xml, Nothing)
        End Sub
        
        Public Overloads Sub obterNotasEmPNGAsync(ByVal xml As String, ByVal userState As Object)
            If (Me.obterNotasEmPNGOperationCompleted Is Nothing) Then
                Me.obterNotasEmPNGOperationCompleted = AddressOf Me.OnobterNotasEmPNGOperationCompleted
            End If
            ' When several PNG requests overlap, give each its own userState so the handler can
            ' match replies to requests.
            Me.InvokeAsync("obterNotasEmPNG", New Object() {xml}, Me.obterNotasEmPNGOperationCompleted, userState)
        End Sub
        
        Private Sub OnobterNotasEmPNGOperationCompleted(ByVal arg As Object)
            If (Not (Me.obterNotasEmPNGCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent obterNotasEmPNGCompleted(Me, New obterNotasEmPNGCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' One string argument named "xml", one string reply from "return".
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://ws.pc.gif.com.br/", ResponseNamespace:="http://ws.pc.gif.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function obterNumeracao(ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            Dim results() As Object = Me.Invoke("obterNumeracao", New Object() {xml})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub obterNumeracaoAsync(ByVal xml As String)
            Me.obterNumeracaoAsync(xml, Nothing)
        End Sub
        
        Public Overloads Sub obterNumeracaoAsync(ByVal xml As String, ByVal userState As Object)
            If (Me.obterNumeracaoOperationCompleted Is Nothing) Then
                Me.obterNumeracaoOperationCompleted = AddressOf Me.OnobterNumeracaoOperationCompleted
            End If
            ' The event fires only if a handler is attached when the reply arrives.
            Me.InvokeAsync("obterNumeracao", New Object() {xml}, Me.obterNumeracaoOperationCompleted, userState)
        End Sub
        
        Private Sub OnobterNumeracaoOperationCompleted(ByVal arg As Object)
            If (Not (Me.obterNumeracaoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler sees the same userState object that was passed to
                ' obterNumeracaoAsync.
                RaiseEvent obterNumeracaoCompleted(Me, New obterNumeracaoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same binding rules as the other operations.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://ws.pc.gif.com.br/", ResponseNamespace:="http://ws.pc.gif.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function obterReciboLote(ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            Dim results() As Object = Me.Invoke("obterReciboLote", New Object() {xml})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub obterReciboLoteAsync(ByVal xml As String)
            Me.obterReciboLoteAsync(xml, Nothing)
        End Sub
        
        Public Overloads Sub obterReciboLoteAsync(ByVal xml As String, ByVal userState As Object)
            If (Me.obterReciboLoteOperationCompleted Is Nothing) Then
                Me.obterReciboLoteOperationCompleted = AddressOf Me.OnobterReciboLoteOperationCompleted
            End If
            ' The shared completion delegate for this operation is set just above, before its
            ' first use.
            Me.InvokeAsync("obterReciboLote", New Object() {xml}, Me.obterReciboLoteOperationCompleted, userState)
        End Sub
        
        Private Sub OnobterReciboLoteOperationCompleted(ByVal arg As Object)
            If (Not (Me.obterReciboLoteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Completion reports success, failure and cancellation through the same event.
                ' Nothing else signals the outcome.
                RaiseEvent obterReciboLoteCompleted(Me, New obterReciboLoteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same request shape as the others, with the argument sent as the element "xml".
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://ws.pc.gif.com.br/", ResponseNamespace:="http://ws.pc.gif.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function obterStatusLoteSolrifen(ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            Dim results() As Object = Me.Invoke("obterStatusLoteSolrifen", New Object() {xml})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub obterStatusLoteSolrifenAsync(ByVal xml As String)
            Me.obterStatusLoteSolrifenAsync(xml, Nothing)
        End Sub
        
        Public Overloads Sub obterStatusLoteSolrifenAsync(ByVal xml As String, ByVal userState As Object)
            If (Me.obterStatusLoteSolrifenOperationCompleted Is Nothing) Then
                Me.obterStatusLoteSolrifenOperationCompleted = AddressOf Me.OnobterStatusLoteSolrifenOperationCompleted
            End If
            ' A pending call of this operation can be stopped with CancelAsync, using the
            ' userState given here.
            Me.InvokeAsync("obterStatusLoteSolrifen", New Object() {xml}, Me.obterStatusLoteSolrifenOperationCompleted, userState)
        End Sub
        
        Private Sub OnobterStatusLoteSolrifenOperationCompleted(ByVal arg As Object)
            If (Not (Me.obterStatusLoteSolrifenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Cancelled and Error together tell a handler whether the result can be used.
                RaiseEvent obterStatusLoteSolrifenCompleted(Me, New obterStatusLoteSolrifenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The argument travels as the element "bd", not "xml" as in every other operation here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://ws.pc.gif.com.br/", ResponseNamespace:="http://ws.pc.gif.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function ping(ByVal bd As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' The array holds bd, and the serializer names its element from the parameter, which
            ' gives "bd" on the wire.
            Dim results() As Object = Me.Invoke("ping", New Object() {bd})
            ' As elsewhere, the single return slot is read and cast to String.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub pingAsync(ByVal bd As String)
            ' The one-argument form sends the call with a Nothing userState.
            Me.pingAsync(bd, Nothing)
        End Sub
        
        Public Overloads Sub pingAsync(ByVal bd As String, ByVal userState As Object)
            If (Me.pingOperationCompleted Is Nothing) Then
                Me.pingOperationCompleted = AddressOf Me.OnpingOperationCompleted
            End If
            ' Uses the same completion path as the other operations; only the argument element
            ' name differs.
            Me.InvokeAsync("ping", New Object() {bd}, Me.pingOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Same pattern as the other completion handlers: check for a handler, cast, raise.
        ''' </summary>
        Private Sub OnpingOperationCompleted(ByVal arg As Object)
            If (Not (Me.pingCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' pingCompletedEventArgs receives the same four values as every other event-args
                ' type here.
                RaiseEvent pingCompleted(Me, New pingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Makes the base class's protected CancelAsync public. Pass the same userState that was
        ''' given to the ...Async call you want to stop.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' The base class looks up the token among the pending calls and aborts the request it
            ' finds. The aborted call still reports through its Completed event, with Cancelled
            ' set.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Returns True only for an absolute URI whose host is localhost, in any letter case, and
        ''' whose port is 1024 or above.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Is compares references, so this test matches the String.Empty instance and equal
            ' literals, not every empty string.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                ' Nothing and the empty string count as non-local, so they never reach the Uri
                ' constructor.
                Return false
            End If
            ' The Url setter reaches this line with the new value only in the local, not-explicit
            ' case. There, a relative or malformed address makes the Uri constructor throw
            ' UriFormatException, and the base Url keeps its old value.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                ' Both tests hold, so the caller treats the address as a local high-port service.
                Return true
            End If
            ' Any other host, or any port below 1024, lands here.
            Return false
        End Function
    End Class
    
End Namespace
