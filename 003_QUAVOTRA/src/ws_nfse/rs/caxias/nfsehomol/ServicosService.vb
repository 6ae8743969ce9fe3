' Acts as a SOAP client for one remote service binding. Each remote operation has three public
' entry points: a blocking method that passes one string to Invoke under the operation's name and
' returns the first reply value as a string, and two Async overloads that start InvokeAsync
' instead. Each async call ends in a private callback that raises the matching Completed event.
' The constructor reads the endpoint address from application settings. Url and
' UseDefaultCredentials are shadowed so that a flag records whether credentials were chosen by the
' caller; this lets a move from a localhost address to a non-local one drop default credentials
' that the constructor set on its own. Each per-operation callback delegate is created once, on
' first async use, and reused after that.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ws_nfse.rs.caxias.nfsehomol
    
    ''' <summary>
    ''' WebServiceBindingAttribute names the binding and its XML namespace, and the RequestNamespace
    ''' on each method below repeats that namespace. Changing one without the other puts request
    ''' elements in a namespace the service does not expect. DebuggerStepThrough makes the debugger
    ''' step over these members instead of into them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServicosBinding", [Namespace]:="http://ws.pc.gif.com.br/")>  _
    Public Class ServicosService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each SendOrPostCallback field below starts as Nothing and is filled the first time its
        ''' operation's two-argument Async overload runs. It is then reused for every later async
        ''' call of that operation, so no new delegate is built per call. The base class calls it
        ''' once the reply, fault or cancellation is known.
        ''' </summary>
        Private anularNotaFiscalOperationCompleted As System.Threading.SendOrPostCallback
        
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
        
        Private obterReciboLoteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private obterStatusLoteSolrifenOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Same lazy pattern as the other callback fields, serving the ping operation only.
        ''' </summary>
        Private pingOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Records whether UseDefaultCredentials counts as chosen by the caller. Only the
        ''' constructor's local-address branch sets it to False. Every write through the shadowed
        ''' UseDefaultCredentials setter sets it to True, and nothing sets it back. Once True, the
        ''' Url setter never clears credentials again for this instance.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            ' The base constructor runs first, so MyBase.Url and MyBase.UseDefaultCredentials
            ' exist before the shadowed setter reads them. If MyBase.Url is Nothing or empty at
            ' this point, IsLocalFileSystemWebService returns False and the setter's clearing
            ' branch cannot fire.
            MyBase.New
            ' This assignment goes through the shadowed setter below, so the credential check runs
            ' here too. The address comes from My.Settings.
            Me.Url = Global.QUAVOTRA.My.MySettings.Default.QUAVOTRA_ws_nfse_rs_caxias_nfsehomol_ServicosService
            ' Example: a configured address with host localhost on port 8080 takes this branch.
            ' The same host on the default HTTP port 80, or any other host, takes the Else branch.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This goes through the shadowed setter, which also sets the flag to True. The
                ' next line must come after it to put the flag back to False. In the reverse order
                ' the flag would stay True, and a later switch to a remote address would keep the
                ' default credentials.
                Me.UseDefaultCredentials = true
                ' False marks the credentials as set automatically, which is the only state in
                ' which the Url setter may clear them.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local starting address the flag is True from the start. The Url setter
                ' will then never touch UseDefaultCredentials for this instance, whatever
                ' addresses follow.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows is not virtual, so this setter runs only when the object is reached through a
        ''' ServicosService-typed reference. Code holding it as SoapHttpClientProtocol sets
        ''' MyBase.Url directly and skips the credential check.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                ' Reading is a pass-through; only the setter adds behaviour.
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold: the current address is local, the credentials
                ' were set only by the constructor, and the new address is not local. Example:
                ' after construction with localhost:8080, moving to a non-local host clears the
                ' credentials. Moving to localhost:9090 leaves them, because the new address is
                ' still local. Moving after a caller assigned UseDefaultCredentials leaves them
                ' too.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes MyBase directly, not Me.UseDefaultCredentials. Going through the
                    ' shadowed setter would mark the value as caller-chosen and set the flag True.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The new address is stored only after the check, because the check has to read
                ' the old address from MyBase.Url first.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadowed so that any caller write is remembered in useDefaultCredentialsSetExplicitly;
        ''' the getter just returns the base value.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' The base value is written before the flag. The flag is set to True even when the
                ' assigned value equals the current one, so any assignment, including False, turns
                ' off automatic clearing.
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event anularNotaFiscalCompleted As anularNotaFiscalCompletedEventHandler
        
        '''<remarks/>
        Public Event cancelarLoteCompleted As cancelarLoteCompletedEventHandler
        
        '''<remarks/>
        Public Event cancelarNotaFiscalCompleted As cancelarNotaFiscalCompletedEventHandler
        
        '''<remarks/>
        Public Event consultarNotaFiscalCompleted As consultarNotaFiscalCompletedEventHandler
        
        '''<remarks/>
        Public Event enviarLoteCupomCompleted As enviarLoteCupomCompletedEventHandler
        
        '''<remarks/>
        Public Event enviarLoteSolrifenCompleted As enviarLoteSolrifenCompletedEventHandler
        
        '''<remarks/>
        Public Event enviarLoteNotasCompleted As enviarLoteNotasCompletedEventHandler
        
        '''<remarks/>
        Public Event inutilizacaoCompleted As inutilizacaoCompletedEventHandler
        
        '''<remarks/>
        Public Event obterCriticaLoteCompleted As obterCriticaLoteCompletedEventHandler
        
        '''<remarks/>
        Public Event obterCriticaLoteSolrifenCompleted As obterCriticaLoteSolrifenCompletedEventHandler
        
        '''<remarks/>
        Public Event obterLoteNotaFiscalCompleted As obterLoteNotaFiscalCompletedEventHandler
        
        '''<remarks/>
        Public Event obterNotaFiscalCompleted As obterNotaFiscalCompletedEventHandler
        
        '''<remarks/>
        Public Event obterNotaFiscalXmlCompleted As obterNotaFiscalXmlCompletedEventHandler
        
        '''<remarks/>
        Public Event obterNotasEmPDFCompleted As obterNotasEmPDFCompletedEventHandler
        
        '''<remarks/>
        Public Event obterNotasEmPNGCompleted As obterNotasEmPNGCompletedEventHandler
        
        '''<remarks/>
        Public Event obterReciboLoteCompleted As obterReciboLoteCompletedEventHandler
        
        '''<remarks/>
        Public Event obterStatusLoteSolrifenCompleted As obterStatusLoteSolrifenCompletedEventHandler
        
        '''<remarks/>
        Public Event pingCompleted As pingCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://ws.pc.gif.com.br/", ResponseNamespace:="http://ws.pc.gif.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function anularNotaFiscal(ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' Invoke looks up this method's SOAP attributes, serializes xml as the operation's
            ' only parameter, and blocks until the reply arrives. It returns the reply's values as
            ' an object array. A SOAP fault from the server comes back as a thrown SoapException,
            ' not as a return value.
            Dim results() As Object = Me.Invoke("anularNotaFiscal", New Object() {xml})
            ' Only the first reply value is used; it is the element named "return" in the
            ' response, as the attribute on the return type declares.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub anularNotaFiscalAsync(ByVal xml As String)
            ' The one-argument overload passes Nothing as userState, so the Completed event sees
            ' Nothing in UserState and cannot tell concurrent calls apart.
            Me.anularNotaFiscalAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub anularNotaFiscalAsync(ByVal xml As String, ByVal userState As Object)
            ' The delegate is built on the first async call and kept in the field, so every later
            ' call hands InvokeAsync the same callback instance.
            If (Me.anularNotaFiscalOperationCompleted Is Nothing) Then
                Me.anularNotaFiscalOperationCompleted = AddressOf Me.OnanularNotaFiscalOperationCompleted
            End If
            ' InvokeAsync returns at once. The outcome (result, error or cancellation) reaches
            ' OnanularNotaFiscalOperationCompleted later as an InvokeCompletedEventArgs, together
            ' with the userState given here.
            Me.InvokeAsync("anularNotaFiscal", New Object() {xml}, Me.anularNotaFiscalOperationCompleted, userState)
        End Sub
        
        Private Sub OnanularNotaFiscalOperationCompleted(ByVal arg As Object)
            ' anularNotaFiscalCompletedEvent is the implicit backing field VB creates for the
            ' event. Testing it skips building event args when no handler is attached, so an
            ' unobserved async call ends silently, errors included.
            If (Not (Me.anularNotaFiscalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied into the operation's own
                ' event-args type. A fault raised during the async call therefore arrives in Error
                ' instead of being thrown to the caller.
                RaiseEvent anularNotaFiscalCompleted(Me, New anularNotaFiscalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://ws.pc.gif.com.br/", ResponseNamespace:="http://ws.pc.gif.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function cancelarLote(ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' Same blocking path as anularNotaFiscal, sent under the operation name
            ' "cancelarLote"; the name string must match the one in the attribute-driven binding,
            ' or the call fails.
            Dim results() As Object = Me.Invoke("cancelarLote", New Object() {xml})
            ' A reply whose first value is Nothing returns Nothing here.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub cancelarLoteAsync(ByVal xml As String)
            ' Delegates to the two-argument overload with no user state.
            Me.cancelarLoteAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub cancelarLoteAsync(ByVal xml As String, ByVal userState As Object)
            ' The cancelarLote callback is created lazily and reused across calls.
            If (Me.cancelarLoteOperationCompleted Is Nothing) Then
                Me.cancelarLoteOperationCompleted = AddressOf Me.OncancelarLoteOperationCompleted
            End If
            ' Passes the same operation name as the blocking method, so both paths reach the same
            ' remote operation.
            Me.InvokeAsync("cancelarLote", New Object() {xml}, Me.cancelarLoteOperationCompleted, userState)
        End Sub
        
        Private Sub OncancelarLoteOperationCompleted(ByVal arg As Object)
            ' Without a subscriber the result is dropped; attach cancelarLoteCompleted before
            ' calling cancelarLoteAsync to receive it.
            If (Not (Me.cancelarLoteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event is raised from the callback the base class invokes, carrying the
                ' userState supplied to cancelarLoteAsync.
                RaiseEvent cancelarLoteCompleted(Me, New cancelarLoteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://ws.pc.gif.com.br/", ResponseNamespace:="http://ws.pc.gif.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function cancelarNotaFiscal(ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' Blocking call for "cancelarNotaFiscal"; the caller's thread waits for the whole
            ' request and reply.
            Dim results() As Object = Me.Invoke("cancelarNotaFiscal", New Object() {xml})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub cancelarNotaFiscalAsync(ByVal xml As String)
            Me.cancelarNotaFiscalAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub cancelarNotaFiscalAsync(ByVal xml As String, ByVal userState As Object)
            ' First use creates the delegate; later calls skip this branch.
            If (Me.cancelarNotaFiscalOperationCompleted Is Nothing) Then
                Me.cancelarNotaFiscalOperationCompleted = AddressOf Me.OncancelarNotaFiscalOperationCompleted
            End If
            Me.InvokeAsync("cancelarNotaFiscal", New Object() {xml}, Me.cancelarNotaFiscalOperationCompleted, userState)
        End Sub
        
        Private Sub OncancelarNotaFiscalOperationCompleted(ByVal arg As Object)
            ' Raises nothing when no handler is attached.
            If (Not (Me.cancelarNotaFiscalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event args carry the raw reply values, error, cancel flag and user state.
                RaiseEvent cancelarNotaFiscalCompleted(Me, New cancelarNotaFiscalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://ws.pc.gif.com.br/", ResponseNamespace:="http://ws.pc.gif.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function consultarNotaFiscal(ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' Blocking call for "consultarNotaFiscal" with the single xml argument.
            Dim results() As Object = Me.Invoke("consultarNotaFiscal", New Object() {xml})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub consultarNotaFiscalAsync(ByVal xml As String)
            Me.consultarNotaFiscalAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub consultarNotaFiscalAsync(ByVal xml As String, ByVal userState As Object)
            ' Lazy creation, as for the other operations.
            If (Me.consultarNotaFiscalOperationCompleted Is Nothing) Then
                Me.consultarNotaFiscalOperationCompleted = AddressOf Me.OnconsultarNotaFiscalOperationCompleted
            End If
            Me.InvokeAsync("consultarNotaFiscal", New Object() {xml}, Me.consultarNotaFiscalOperationCompleted, userState)
        End Sub
        
        Private Sub OnconsultarNotaFiscalOperationCompleted(ByVal arg As Object)
            ' Checks for subscribers before building the args.
            If (Not (Me.consultarNotaFiscalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent consultarNotaFiscalCompleted(Me, New consultarNotaFiscalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://ws.pc.gif.com.br/", ResponseNamespace:="http://ws.pc.gif.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function enviarLoteCupom(ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' Blocking call for "enviarLoteCupom"; exceptions from transport or a SOAP fault
            ' propagate to the caller.
            Dim results() As Object = Me.Invoke("enviarLoteCupom", New Object() {xml})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub enviarLoteCupomAsync(ByVal xml As String)
            Me.enviarLoteCupomAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub enviarLoteCupomAsync(ByVal xml As String, ByVal userState As Object)
            ' The callback field is shared by every enviarLoteCupomAsync call on this instance.
            If (Me.enviarLoteCupomOperationCompleted Is Nothing) Then
                Me.enviarLoteCupomOperationCompleted = AddressOf Me.OnenviarLoteCupomOperationCompleted
            End If
            Me.InvokeAsync("enviarLoteCupom", New Object() {xml}, Me.enviarLoteCupomOperationCompleted, userState)
        End Sub
        
        Private Sub OnenviarLoteCupomOperationCompleted(ByVal arg As Object)
            ' A call made with no handler attached completes without any notification.
            If (Not (Me.enviarLoteCupomCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent enviarLoteCupomCompleted(Me, New enviarLoteCupomCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://ws.pc.gif.com.br/", ResponseNamespace:="http://ws.pc.gif.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function enviarLoteSolrifen(ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' Blocking call for "enviarLoteSolrifen", returning the first reply value.
            Dim results() As Object = Me.Invoke("enviarLoteSolrifen", New Object() {xml})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub enviarLoteSolrifenAsync(ByVal xml As String)
            Me.enviarLoteSolrifenAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub enviarLoteSolrifenAsync(ByVal xml As String, ByVal userState As Object)
            ' Creates the enviarLoteSolrifen callback once.
            If (Me.enviarLoteSolrifenOperationCompleted Is Nothing) Then
                Me.enviarLoteSolrifenOperationCompleted = AddressOf Me.OnenviarLoteSolrifenOperationCompleted
            End If
            Me.InvokeAsync("enviarLoteSolrifen", New Object() {xml}, Me.enviarLoteSolrifenOperationCompleted, userState)
        End Sub
        
        Private Sub OnenviarLoteSolrifenOperationCompleted(ByVal arg As Object)
            ' Builds the event args only when someone listens.
            If (Not (Me.enviarLoteSolrifenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent enviarLoteSolrifenCompleted(Me, New enviarLoteSolrifenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://ws.pc.gif.com.br/", ResponseNamespace:="http://ws.pc.gif.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function enviarLoteNotas(ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' Blocking call for "enviarLoteNotas".
            Dim results() As Object = Me.Invoke("enviarLoteNotas", New Object() {xml})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub enviarLoteNotasAsync(ByVal xml As String)
            Me.enviarLoteNotasAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub enviarLoteNotasAsync(ByVal xml As String, ByVal userState As Object)
            ' Lazy callback creation for enviarLoteNotas.
            If (Me.enviarLoteNotasOperationCompleted Is Nothing) Then
                Me.enviarLoteNotasOperationCompleted = AddressOf Me.OnenviarLoteNotasOperationCompleted
            End If
            Me.InvokeAsync("enviarLoteNotas", New Object() {xml}, Me.enviarLoteNotasOperationCompleted, userState)
        End Sub
        
        Private Sub OnenviarLoteNotasOperationCompleted(ByVal arg As Object)
            ' Subscriber check, then the event is raised with the copied completion data.
            If (Not (Me.enviarLoteNotasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent enviarLoteNotasCompleted(Me, New enviarLoteNotasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://ws.pc.gif.com.br/", ResponseNamespace:="http://ws.pc.gif.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function inutilizacao(ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' Blocking call for "inutilizacao".
            Dim results() As Object = Me.Invoke("inutilizacao", New Object() {xml})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub inutilizacaoAsync(ByVal xml As String)
            Me.inutilizacaoAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub inutilizacaoAsync(ByVal xml As String, ByVal userState As Object)
            ' Reused callback for inutilizacao.
            If (Me.inutilizacaoOperationCompleted Is Nothing) Then
                Me.inutilizacaoOperationCompleted = AddressOf Me.OninutilizacaoOperationCompleted
            End If
            Me.InvokeAsync("inutilizacao", New Object() {xml}, Me.inutilizacaoOperationCompleted, userState)
        End Sub
        
        Private Sub OninutilizacaoOperationCompleted(ByVal arg As Object)
            If (Not (Me.inutilizacaoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent inutilizacaoCompleted(Me, New inutilizacaoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://ws.pc.gif.com.br/", ResponseNamespace:="http://ws.pc.gif.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function obterCriticaLote(ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' Blocking call for "obterCriticaLote".
            Dim results() As Object = Me.Invoke("obterCriticaLote", New Object() {xml})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub obterCriticaLoteAsync(ByVal xml As String)
            Me.obterCriticaLoteAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub obterCriticaLoteAsync(ByVal xml As String, ByVal userState As Object)
            ' One delegate per instance for this operation.
            If (Me.obterCriticaLoteOperationCompleted Is Nothing) Then
                Me.obterCriticaLoteOperationCompleted = AddressOf Me.OnobterCriticaLoteOperationCompleted
            End If
            Me.InvokeAsync("obterCriticaLote", New Object() {xml}, Me.obterCriticaLoteOperationCompleted, userState)
        End Sub
        
        Private Sub OnobterCriticaLoteOperationCompleted(ByVal arg As Object)
            If (Not (Me.obterCriticaLoteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent obterCriticaLoteCompleted(Me, New obterCriticaLoteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://ws.pc.gif.com.br/", ResponseNamespace:="http://ws.pc.gif.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function obterCriticaLoteSolrifen(ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' Blocking call for "obterCriticaLoteSolrifen".
            Dim results() As Object = Me.Invoke("obterCriticaLoteSolrifen", New Object() {xml})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub obterCriticaLoteSolrifenAsync(ByVal xml As String)
            Me.obterCriticaLoteSolrifenAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub obterCriticaLoteSolrifenAsync(ByVal xml As String, ByVal userState As Object)
            If (Me.obterCriticaLoteSolrifenOperationCompleted Is Nothing) Then
                Me.obterCriticaLoteSolrifenOperationCompleted = AddressOf Me.OnobterCriticaLoteSolrifenOperationCompleted
            End If
            Me.InvokeAsync("obterCriticaLoteSolrifen", New Object() {xml}, Me.obterCriticaLoteSolrifenOperationCompleted, userState)
        End Sub
        
        Private Sub OnobterCriticaLoteSolrifenOperationCompleted(ByVal arg As Object)
            If (Not (Me.obterCriticaLoteSolrifenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent obterCriticaLoteSolrifenCompleted(Me, New obterCriticaLoteSolrifenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://ws.pc.gif.com.br/", ResponseNamespace:="http://ws.pc.gif.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function obterLoteNotaFiscal(ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' Blocking call for "obterLoteNotaFiscal".
            Dim results() As Object = Me.Invoke("obterLoteNotaFiscal", New Object() {xml})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub obterLoteNotaFiscalAsync(ByVal xml As String)
            Me.obterLoteNotaFiscalAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub obterLoteNotaFiscalAsync(ByVal xml As String, ByVal userState As Object)
            If (Me.obterLoteNotaFiscalOperationCompleted Is Nothing) Then
                Me.obterLoteNotaFiscalOperationCompleted = AddressOf Me.OnobterLoteNotaFiscalOperationCompleted
            End If
            Me.InvokeAsync("obterLoteNotaFiscal", New Object() {xml}, Me.obterLoteNotaFiscalOperationCompleted, userState)
        End Sub
        
        Private Sub OnobterLoteNotaFiscalOperationCompleted(ByVal arg As Object)
            If (Not (Me.obterLoteNotaFiscalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent obterLoteNotaFiscalCompleted(Me, New obterLoteNotaFiscalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://ws.pc.gif.com.br/", ResponseNamespace:="http://ws.pc.gif.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function obterNotaFiscal(ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' Blocking call for "obterNotaFiscal".
            Dim results() As Object = Me.Invoke("obterNotaFiscal", New Object() {xml})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub obterNotaFiscalAsync(ByVal xml As String)
            Me.obterNotaFiscalAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub obterNotaFiscalAsync(ByVal xml As String, ByVal userState As Object)
            If (Me.obterNotaFiscalOperationCompleted Is Nothing) Then
                Me.obterNotaFiscalOperationCompleted = AddressOf Me.OnobterNotaFiscalOperationCompleted
            End If
            Me.InvokeAsync("obterNotaFiscal", New Object() {xml}, Me.obterNotaFiscalOperationCompleted, userState)
        End Sub
        
        Private Sub OnobterNotaFiscalOperationCompleted(ByVal arg As Object)
            If (Not (Me.obterNotaFiscalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent obterNotaFiscalCompleted(Me, New obterNotaFiscalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://ws.pc.gif.com.br/", ResponseNamespace:="http://ws.pc.gif.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function obterNotaFiscalXml(ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' Blocking call for "obterNotaFiscalXml"; like every operation here, it returns one
            ' string.
            Dim results() As Object = Me.Invoke("obterNotaFiscalXml", New Object() {xml})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub obterNotaFiscalXmlAsync(ByVal xml As String)
            Me.obterNotaFiscalXmlAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub obterNotaFiscalXmlAsync(ByVal xml As String, ByVal userState As Object)
            If (Me.obterNotaFiscalXmlOperationCompleted Is Nothing) Then
                Me.obterNotaFiscalXmlOperationCompleted = AddressOf Me.OnobterNotaFiscalXmlOperationCompleted
            End If
            Me.InvokeAsync("obterNotaFiscalXml", New Object() {xml}, Me.obterNotaFiscalXmlOperationCompleted, userState)
        End Sub
        
        Private Sub OnobterNotaFiscalXmlOperationCompleted(ByVal arg As Object)
            If (Not (Me.obterNotaFiscalXmlCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent obterNotaFiscalXmlCompleted(Me, New obterNotaFiscalXmlCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://ws.pc.gif.com.br/", ResponseNamespace:="http://ws.pc.gif.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function obterNotasEmPDF(ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' Blocking call for "obterNotasEmPDF". The declared reply is a string, so whatever the
            ' server sends arrives as text and is cast with CType.
            Dim results() As Object = Me.Invoke("obterNotasEmPDF", New Object() {xml})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub obterNotasEmPDFAsync(ByVal xml As String)
            Me.obterNotasEmPDFAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub obterNotasEmPDFAsync(ByVal xml As String, ByVal userState As Object)
            If (Me.obterNotasEmPDFOperationCompleted Is Nothing) Then
                Me.obterNotasEmPDFOperationCompleted = AddressOf Me.OnobterNotasEmPDFOperationCompleted
            End If
            Me.InvokeAsync("obterNotasEmPDF", New Object() {xml}, Me.obterNotasEmPDFOperationCompleted, userState)
        End Sub
        
        Private Sub OnobterNotasEmPDFOperationCompleted(ByVal arg As Object)
            If (Not (Me.obterNotasEmPDFCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent obterNotasEmPDFCompleted(Me, New obterNotasEmPDFCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://ws.pc.gif.com.br/", ResponseNamespace:="http://ws.pc.gif.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function obterNotasEmPNG(ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' Blocking call for "obterNotasEmPNG", also typed as a string reply.
            Dim results() As Object = Me.Invoke("obterNotasEmPNG", New Object() {xml})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub obterNotasEmPNGAsync(ByVal xml As String)
            Me.obterNotasEmPNGAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub obterNotasEmPNGAsync(ByVal xml As String, ByVal userState As Object)
            If (Me.obterNotasEmPNGOperationCompleted Is Nothing) Then
                Me.obterNotasEmPNGOperationCompleted = AddressOf Me.OnobterNotasEmPNGOperationCompleted
            End If
            Me.InvokeAsync("obterNotasEmPNG", New Object() {xml}, Me.obterNotasEmPNGOperationCompleted, userState)
        End Sub
        
        Private Sub OnobterNotasEmPNGOperationCompleted(ByVal arg As Object)
            If (Not (Me.obterNotasEmPNGCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent obterNotasEmPNGCompleted(Me, New obterNotasEmPNGCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://ws.pc.gif.com.br/", ResponseNamespace:="http://ws.pc.gif.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function obterReciboLote(ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' Blocking call for "obterReciboLote".
            Dim results() As Object = Me.Invoke("obterReciboLote", New Object() {xml})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub obterReciboLoteAsync(ByVal xml As String)
            Me.obterReciboLoteAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub obterReciboLoteAsync(ByVal xml As String, ByVal userState As Object)
            If (Me.obterReciboLoteOperationCompleted Is Nothing) Then
                Me.obterReciboLoteOperationCompleted = AddressOf Me.OnobterReciboLoteOperationCompleted
            End If
            Me.InvokeAsync("obterReciboLote", New Object() {xml}, Me.obterReciboLoteOperationCompleted, userState)
        End Sub
        
        Private Sub OnobterReciboLoteOperationCompleted(ByVal arg As Object)
            If (Not (Me.obterReciboLoteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent obterReciboLoteCompleted(Me, New obterReciboLoteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://ws.pc.gif.com.br/", ResponseNamespace:="http://ws.pc.gif.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function obterStatusLoteSolrifen(ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' Blocking call for "obterStatusLoteSolrifen".
            Dim results() As Object = Me.Invoke("obterStatusLoteSolrifen", New Object() {xml})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub obterStatusLoteSolrifenAsync(ByVal xml As String)
            Me.obterStatusLoteSolrifenAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub obterStatusLoteSolrifenAsync(ByVal xml As String, ByVal userState As Object)
            If (Me.obterStatusLoteSolrifenOperationCompleted Is Nothing) Then
                Me.obterStatusLoteSolrifenOperationCompleted = AddressOf Me.OnobterStatusLoteSolrifenOperationCompleted
            End If
            Me.InvokeAsync("obterStatusLoteSolrifen", New Object() {xml}, Me.obterStatusLoteSolrifenOperationCompleted, userState)
        End Sub
        
        Private Sub OnobterStatusLoteSolrifenOperationCompleted(ByVal arg As Object)
            If (Not (Me.obterStatusLoteSolrifenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent obterStatusLoteSolrifenCompleted(Me, New obterStatusLoteSolrifenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://ws.pc.gif.com.br/", ResponseNamespace:="http://ws.pc.gif.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function ping(ByVal bd As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' The only operation whose single parameter is named bd instead of xml. The parameter
            ' name becomes the request element name, so it must stay as the service defines it.
            Dim results() As Object = Me.Invoke("ping", New Object() {bd})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub pingAsync(ByVal bd As String)
            ' No user state is passed, as in the other one-argument overloads.
            Me.pingAsync(bd, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub pingAsync(ByVal bd As String, ByVal userState As Object)
            ' Lazy callback creation for ping.
            If (Me.pingOperationCompleted Is Nothing) Then
                Me.pingOperationCompleted = AddressOf Me.OnpingOperationCompleted
            End If
            Me.InvokeAsync("ping", New Object() {bd}, Me.pingOperationCompleted, userState)
        End Sub
        
        Private Sub OnpingOperationCompleted(ByVal arg As Object)
            ' As with every operation here, no handler means no notification.
            If (Not (Me.pingCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent pingCompleted(Me, New pingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Passes the userState to the base class, which cancels a pending async call
            ' registered under that same object. That call's Completed event then reports
            ' Cancelled, provided a handler is attached.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether an address counts as "local" for the credential logic. Both the
        ''' constructor and the Url setter rely on it, for the old and the new address alike.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing or an empty string returns False. This covers an unset base address during
            ' construction, so the setter's clearing branch cannot trigger then.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' The Uri constructor throws UriFormatException for a relative or malformed string. A
            ' bad settings value therefore fails in the constructor, and a bad address fails
            ' before MyBase.Url changes.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
