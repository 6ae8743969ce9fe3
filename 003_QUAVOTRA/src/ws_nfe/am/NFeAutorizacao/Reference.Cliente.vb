' Cliente SOAP do serviço NFeAutorizacao4 (ws_nfe.am.NFeAutorizacao), no estilo gerado a partir do WSDL: só as operações chamadas.
' O endereço vem de My.Settings (QUAVOTRA_ws_nfe_am_NFeAutorizacao_NfeAutorizacao4).
Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ws_nfe.am.NFeAutorizacao

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="NfeAutorizacao4SoapSoap12", [Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeAutorizacao4")>  _
    Public Class NfeAutorizacao4Soap
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        Public Sub New()
            MyBase.New
            Me.SoapVersion = System.Web.Services.Protocols.SoapProtocolVersion.Soap12
            Me.Url = Global.QUAVOTRA.My.MySettings.Default.QUAVOTRA_ws_nfe_am_NFeAutorizacao_NfeAutorizacao4
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.portalfiscal.inf.br/nfe/wsdl/NFeAutorizacao4/nfeAutorizacaoLote", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function nfeAutorizacaoLote(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeAutorizacao4")> ByVal nfeDadosMsg As System.Xml.XmlNode) As <System.Xml.Serialization.XmlElementAttribute("nfeResultMsg", [Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeAutorizacao4")> System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("nfeAutorizacaoLote", New Object() {nfeDadosMsg})
            Return CType(results(0), System.Xml.XmlNode)
        End Function
    End Class

End Namespace
