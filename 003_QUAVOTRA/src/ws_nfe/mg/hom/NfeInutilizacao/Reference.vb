' Client proxy for a single SOAP 1.2 operation, nfeInutilizacao4, which sends a caller-built
' nfeDadosMsg and returns the retInutNFe items of nfeResultMsg as an Object array. The operation
' can be called synchronously, or through nfeInutilizacao4Async, whose cached callback raises
' nfeInutilizacao4Completed with args that rethrow errors or cancellation when Result is read. The
' endpoint comes from application settings, and the Url setter turns off default credentials that
' the constructor enabled for a localhost endpoint once the URL points elsewhere, unless the
' caller has set them.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml
Imports System.Xml.Serialization

Namespace ws_nfe.mg.hom.NfeInutilizacao
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="NFeInutilizacao4SoapBinding", [Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeInutilizacao4")>  _
    Public Class NFeInutilizacao4
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callback created on the first async call and reused afterwards.
        ''' </summary>
        Private nfeInutilizacao4OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only while the constructor's automatic credential choice for a localhost endpoint
        ''' is still in force.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            Me.SoapVersion = System.Web.Services.Protocols.SoapProtocolVersion.Soap12
            ' Settings-supplied endpoint; it can be replaced later through Url.
            Me.Url = My.MySettings.Default.QUAVOTRA_ws_nfe_mg_hom_NfeInutilizacao_NFeInutilizacao4
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Setting through the shadowed property marks the choice as explicit, so the next
                ' line must reset the flag for the Url setter to undo it later.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Turns default credentials off only when moving from a local URL to a non-local
                ' one while they are still automatic; localhost:8080 to a remote host clears them,
                ' and localhost:8080 to localhost:9090 keeps them.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes MyBase, so the explicit flag stays False.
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
                ' Any assignment, even False, protects the value from later Url changes.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        Public Event nfeInutilizacao4Completed As nfeInutilizacao4CompletedEventHandler
        
        ''' <summary>
        ''' Bare style makes nfeDadosMsg the body content; retInutNFe children of nfeResultMsg fill
        ''' the returned array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.portalfiscal.inf.br/nfe/wsdl/NFeInutilizacao4/nfeInutilizacao4", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function nfeInutilizacao4(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeInutilizacao4")> ByVal nfeDadosMsg As nfeDadosMsg) As <System.Xml.Serialization.XmlArrayAttribute("nfeResultMsg", [Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeInutilizacao4"), System.Xml.Serialization.XmlArrayItemAttribute("retInutNFe", IsNullable:=false)> Object()
            ' Blocks until the reply arrives and throws on a fault; results(0) is the deserialized
            ' return value.
            Dim results() As Object = Me.Invoke("nfeInutilizacao4", New Object() {nfeDadosMsg})
            Return CType(results(0),Object())
        End Function
        
        Public Overloads Sub nfeInutilizacao4Async(ByVal nfeDadosMsg As nfeDadosMsg)
            Me.nfeInutilizacao4Async(nfeDadosMsg, Nothing)
        End Sub
        
        Public Overloads Sub nfeInutilizacao4Async(ByVal nfeDadosMsg As nfeDadosMsg, ByVal userState As Object)
            If (Me.nfeInutilizacao4OperationCompleted Is Nothing) Then
                Me.nfeInutilizacao4OperationCompleted = AddressOf Me.OnnfeInutilizacao4OperationCompleted
            End If
            ' userState is returned in the completion args and is the key CancelAsync uses to find
            ' this call.
            Me.InvokeAsync("nfeInutilizacao4", New Object() {nfeDadosMsg}, Me.nfeInutilizacao4OperationCompleted, userState)
        End Sub
        
        Private Sub OnnfeInutilizacao4OperationCompleted(ByVal arg As Object)
            ' Skips building args when no handler is attached.
            If (Not (Me.nfeInutilizacao4CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent nfeInutilizacao4Completed(Me, New nfeInutilizacao4CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels the pending call started with this userState; the completion event then
            ' reports Cancelled.
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing or String.Empty counts as not local.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' Throws UriFormatException for relative or malformed strings.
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
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeInutilizacao4")>  _
    Public Class nfeDadosMsg
        Inherits Object
        
        ''' <summary>
        ''' Caller-built XML written unchanged inside nfeDadosMsg.
        ''' </summary>
        Private anyField() As System.Xml.XmlNode
        
        ''' <summary>
        ''' On deserialization, child elements and text both land in this untyped node array.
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class nfeInutilizacao4CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the return value only after a successful call.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Object()
            Get
                ' Throws a wrapped Error on failure, or InvalidOperationException on cancellation,
                ' before results(0) is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Object())
            End Get
        End Property
    End Class
End Namespace
