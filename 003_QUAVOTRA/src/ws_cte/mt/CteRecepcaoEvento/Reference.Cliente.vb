' Cliente SOAP do serviço CteRecepcaoEvento (ws_cte.mt.CteRecepcaoEvento), no estilo gerado a partir do WSDL: só as operações chamadas.
' O endereço vem de My.Settings (QUAVOTRA_ws_cte_mt_CteRecepcaoEvento_CteRecepcaoEvento).
Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ws_cte.mt.CteRecepcaoEvento

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="CteRecepcaoEventoSoap12", [Namespace]:="http://www.portalfiscal.inf.br/cte/wsdl/CteRecepcaoEvento")>  _
    Public Class CteRecepcaoEvento
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        Public Sub New()
            MyBase.New
            Me.SoapVersion = System.Web.Services.Protocols.SoapProtocolVersion.Soap12
            Me.Url = Global.QUAVOTRA.My.MySettings.Default.QUAVOTRA_ws_cte_mt_CteRecepcaoEvento_CteRecepcaoEvento
        End Sub

        Private cteCabecMsgValueField As cteCabecMsg

        Public Property cteCabecMsgValue() As cteCabecMsg
            Get
                Return Me.cteCabecMsgValueField
            End Get
            Set
                Me.cteCabecMsgValueField = value
            End Set
        End Property

        <System.Web.Services.Protocols.SoapHeaderAttribute("cteCabecMsgValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.portalfiscal.inf.br/cte/wsdl/CteRecepcaoEvento/cteRecepcaoEvento", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function cteRecepcaoEvento(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte/wsdl/CteRecepcaoEvento")> ByVal cteDadosMsg As System.Xml.XmlNode) As <System.Xml.Serialization.XmlElementAttribute("cteRecepcaoEventoResult", [Namespace]:="http://www.portalfiscal.inf.br/cte/wsdl/CteRecepcaoEvento")> System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("cteRecepcaoEvento", New Object() {cteDadosMsg})
            Return CType(results(0), System.Xml.XmlNode)
        End Function
    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte/wsdl/CteRecepcaoEvento"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte/wsdl/CteRecepcaoEvento", IsNullable:=false)>  _
    Public Class cteCabecMsg
        Inherits System.Web.Services.Protocols.SoapHeader

        Private cUFField As String
        Private versaoDadosField As String

        Public Property cUF() As String
            Get
                Return Me.cUFField
            End Get
            Set
                Me.cUFField = value
            End Set
        End Property

        Public Property versaoDados() As String
            Get
                Return Me.versaoDadosField
            End Get
            Set
                Me.versaoDadosField = value
            End Set
        End Property
    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class cteRecepcaoEventoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Object
            Get
                Me.RaiseExceptionIfNecessary
                Return Me.results(0)
            End Get
        End Property
    End Class

End Namespace
