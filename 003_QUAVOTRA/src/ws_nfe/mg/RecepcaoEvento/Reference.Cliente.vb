' Cliente SOAP do serviço NFeRecepcaoEvento4 (ws_nfe.mg.RecepcaoEvento), no estilo gerado a partir do WSDL: só as operações chamadas.
' O endereço vem de My.Settings (QUAVOTRA_ws_nfe_mg_RecepcaoEvento_NFeRecepcaoEvento4).
Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ws_nfe.mg.RecepcaoEvento

    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeRecepcaoEvento4")>  _
    Public Class nfeResultMsg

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

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="NFeRecepcaoEvento4Soap12", [Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeRecepcaoEvento4")>  _
    Public Class NFeRecepcaoEvento4
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        Public Sub New()
            MyBase.New
            Me.SoapVersion = System.Web.Services.Protocols.SoapProtocolVersion.Soap12
            Me.Url = Global.QUAVOTRA.My.MySettings.Default.QUAVOTRA_ws_nfe_mg_RecepcaoEvento_NFeRecepcaoEvento4
        End Sub

        Public Function nfeRecepcaoEvento(ByVal nfeDadosMsg As nfeDadosMsg) As System.Xml.XmlNode()
            Dim oResultado As nfeResultMsg = Me.nfeRecepcaoEventoResultado(nfeDadosMsg)
            If oResultado Is Nothing Then Return Nothing
            Return oResultado.Any
        End Function

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.portalfiscal.inf.br/nfe/wsdl/NFeRecepcaoEvento4/nfeRecepcaoEvento", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function nfeRecepcaoEventoResultado(<System.Xml.Serialization.XmlElementAttribute("nfeDadosMsg", [Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeRecepcaoEvento4")> ByVal nfeDadosMsg As nfeDadosMsg) As <System.Xml.Serialization.XmlElementAttribute("nfeResultMsg", [Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeRecepcaoEvento4")> nfeResultMsg
            Dim results() As Object = Me.Invoke("nfeRecepcaoEventoResultado", New Object() {nfeDadosMsg})
            Return CType(results(0), nfeResultMsg)
        End Function
    End Class

    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeRecepcaoEvento4")>  _
    Public Class nfeDadosMsg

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

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class nfeRecepcaoEventoCompletedEventArgs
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
