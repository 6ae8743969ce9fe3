' Client proxy for a SOAP 1.2 service with two operations, one sending nfeDadosMsg and one sending
' nfeDadosMsgZip, each callable synchronously or through the event-based asynchronous pattern.
' Both request classes wrap caller-built XmlNode arrays that the serializer writes as the message
' body, and both replies come back as an Object array read from nfeResultMsg. An async call hands
' InvokeAsync a cached callback, which wraps the InvokeCompletedEventArgs in an operation-specific
' args class whose Result rethrows any error or cancellation before returning the array. The Url
' and UseDefaultCredentials properties share a flag, so default credentials switched on for a
' localhost endpoint are switched off again when the URL moves elsewhere, unless the caller set
' them.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml
Imports System.Xml.Serialization

Namespace ws_nfe.mg.hom.NFeAutorizacao
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="NFeAutorizacao4SoapBinding", [Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeAutorizacao4")>  _
    Public Class NFeAutorizacao4
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callback for the async batch call, created on first use in
        ''' NFeAutorizacao4LoteAsync and reused for later calls.
        ''' </summary>
        Private NFeAutorizacao4LoteOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Completion callback for the async zip call, created lazily the same way by
        ''' NFeAutorizacao4LoteZipAsync.
        ''' </summary>
        Private NFeAutorizacao4LoteZipOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only while default credentials were switched on by the constructor for a localhost
        ''' endpoint; the Url setter undoes that automatic choice only in this state.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' Requests go out as SOAP 1.2 envelopes.
            Me.SoapVersion = System.Web.Services.Protocols.SoapProtocolVersion.Soap12
            ' The endpoint comes from application settings; callers can still replace it later
            ' through Url.
            Me.Url = My.MySettings.Default.QUAVOTRA_ws_nfe_mg_hom_NFeAutorizacao_NFeAutorizacao4
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Order matters: assigning through the shadowed property sets the explicit flag to
                ' True, so the next line must reset it to False for the Url setter to be able to
                ' undo this choice.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local endpoint the credential setting counts as caller-owned, and the
                ' Url setter leaves it alone.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Default credentials are turned off only when all three hold: the current URL is
                ' local, they were turned on automatically, and the new URL is not local. Example:
                ' moving from host localhost on port 8080 to a remote host sets them to False;
                ' moving from localhost:8080 to localhost:9090 leaves them on.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes MyBase directly, so the explicit flag stays False.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any assignment, even False, marks the choice as explicit, so later Url changes
                ' keep it.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Raised from OnNFeAutorizacao4LoteOperationCompleted when an async batch call ends,
        ''' whether it succeeded, failed or was cancelled.
        ''' </summary>
        Public Event NFeAutorizacao4LoteCompleted As NFeAutorizacao4LoteCompletedEventHandler
        
        Public Event NFeAutorizacao4LoteZipCompleted As NFeAutorizacao4LoteZipCompletedEventHandler
        
        ''' <summary>
        ''' Bare style sends the nfeDadosMsg element itself as the body content; the reply's
        ''' retEnviNFe children of nfeResultMsg become the items of the returned array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.portalfiscal.inf.br/nfe/wsdl/NFeAutorizacao4/NFeAutorizacao4Lote", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function NFeAutorizacao4Lote(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeAutorizacao4")> ByVal nfeDadosMsg As nfeDadosMsg) As <System.Xml.Serialization.XmlArrayAttribute("nfeResultMsg", [Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeAutorizacao4"), System.Xml.Serialization.XmlArrayItemAttribute("retEnviNFe", IsNullable:=false)> Object()
            ' Invoke blocks until the reply arrives and throws on a SOAP fault or transport error;
            ' results(0) holds the deserialized return value.
            Dim results() As Object = Me.Invoke("NFeAutorizacao4Lote", New Object() {nfeDadosMsg})
            Return CType(results(0),Object())
        End Function
        
        Public Overloads Sub NFeAutorizacao4LoteAsync(ByVal nfeDadosMsg As nfeDadosMsg)
            ' Uses Nothing as the userState handed back in the completion event.
            Me.NFeAutorizacao4LoteAsync(nfeDadosMsg, Nothing)
        End Sub
        
        Public Overloads Sub NFeAutorizacao4LoteAsync(ByVal nfeDadosMsg As nfeDadosMsg, ByVal userState As Object)
            If (Me.NFeAutorizacao4LoteOperationCompleted Is Nothing) Then
                Me.NFeAutorizacao4LoteOperationCompleted = AddressOf Me.OnNFeAutorizacao4LoteOperationCompleted
            End If
            ' userState comes back unchanged in the completion args and is the key CancelAsync
            ' uses to find this call.
            Me.InvokeAsync("NFeAutorizacao4Lote", New Object() {nfeDadosMsg}, Me.NFeAutorizacao4LoteOperationCompleted, userState)
        End Sub
        
        Private Sub OnNFeAutorizacao4LoteOperationCompleted(ByVal arg As Object)
            ' Tests the event's hidden backing field, so no args object is built when nobody has
            ' subscribed.
            If (Not (Me.NFeAutorizacao4LoteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results may be Nothing after a failure; the args class reads it only when Result
                ' is accessed.
                RaiseEvent NFeAutorizacao4LoteCompleted(Me, New NFeAutorizacao4LoteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as NFeAutorizacao4Lote, but the body element is nfeDadosMsgZip and a
        ''' different SOAP action is sent.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.portalfiscal.inf.br/nfe/wsdl/NFeAutorizacao4/NFeAutorizacao4LoteZip", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function NFeAutorizacao4LoteZip(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeAutorizacao4")> ByVal nfeDadosMsgZip As nfeDadosMsgZip) As <System.Xml.Serialization.XmlArrayAttribute("nfeResultMsg", [Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeAutorizacao4"), System.Xml.Serialization.XmlArrayItemAttribute("retEnviNFe", IsNullable:=false)> Object()
            ' results(0) is the deserialized return value, as in the batch call.
            Dim results() As Object = Me.Invoke("NFeAutorizacao4LoteZip", New Object() {nfeDadosMsgZip})
            Return CType(results(0),Object())
        End Function
        
        Public Overloads Sub NFeAutorizacao4LoteZipAsync(ByVal nfeDadosMsgZip As nfeDadosMsgZip)
            Me.NFeAutorizacao4LoteZipAsync(nfeDadosMsgZip, Nothing)
        End Sub
        
        Public Overloads Sub NFeAutorizacao4LoteZipAsync(ByVal nfeDadosMsgZip As nfeDadosMsgZip, ByVal userState As Object)
            If (Me.NFeAutorizacao4LoteZipOperationCompleted Is Nothing) Then
                Me.NFeAutorizacao4LoteZipOperationCompleted = AddressOf Me.OnNFeAutorizacao4LoteZipOperationCompleted
            End If
            ' Shares userState handling with the batch call, so CancelAsync cannot tell the two
            ' apart if both use the same state object.
            Me.InvokeAsync("NFeAutorizacao4LoteZip", New Object() {nfeDadosMsgZip}, Me.NFeAutorizacao4LoteZipOperationCompleted, userState)
        End Sub
        
        Private Sub OnNFeAutorizacao4LoteZipOperationCompleted(ByVal arg As Object)
            ' Builds the zip args only when a handler is attached.
            If (Not (Me.NFeAutorizacao4LoteZipCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent NFeAutorizacao4LoteZipCompleted(Me, New NFeAutorizacao4LoteZipCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels the pending call started with this same userState; its completion event then
        ''' reports Cancelled.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' An endpoint counts as local when its host text equals localhost, ignoring case, and its
        ''' port is at least 1024.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing or String.Empty means no endpoint, which counts as not local.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' New Uri throws UriFormatException for a relative or malformed string, and that
            ' exception can surface from the constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeAutorizacao4")>  _
    Public Class nfeDadosMsg
        Inherits Object
        
        ''' <summary>
        ''' Caller-built XML nodes that the serializer writes as-is inside the nfeDadosMsg element.
        ''' </summary>
        Private anyField() As System.Xml.XmlNode
        
        ''' <summary>
        ''' XmlAnyElement collects every child element and XmlText collects any text into this same
        ''' array on deserialization, so the message content is untyped here.
        ''' </summary>
        <System.Xml.Serialization.XmlTextAttribute(),  _
         System.Xml.Serialization.XmlAnyElementAttribute()>  _
        Public Property Any() As System.Xml.XmlNode()
            Get
                Return Me.anyField
            End Get
            Set
                Me.anyField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeAutorizacao4")>  _
    Public Class nfeDadosMsgZip
        Inherits Object
        
        ''' <summary>
        ''' Caller-built nodes written inside the nfeDadosMsgZip element; handled the same way as in
        ''' nfeDadosMsg.
        ''' </summary>
        Private anyField() As System.Xml.XmlNode
        
        <System.Xml.Serialization.XmlTextAttribute(),  _
         System.Xml.Serialization.XmlAnyElementAttribute()>  _
        Public Property Any() As System.Xml.XmlNode()
            Get
                Return Me.anyField
            End Get
            Set
                Me.anyField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class NFeAutorizacao4LoteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results from InvokeCompletedEventArgs; element 0 holds the return value only when
        ''' the call succeeded.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Object()
            Get
                ' Throws a TargetInvocationException wrapping Error if the call failed, or
                ' InvalidOperationException if it was cancelled, so results(0) is read only after
                ' success.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Object())
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class NFeAutorizacao4LoteZipCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results of the zip call; element 0 is the return value after success.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Object()
            Get
                ' Rethrows failure or cancellation before indexing results, as in the batch args.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Object())
            End Get
        End Property
    End Class
End Namespace
