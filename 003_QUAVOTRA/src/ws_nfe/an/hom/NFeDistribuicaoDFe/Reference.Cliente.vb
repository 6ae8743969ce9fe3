' Cliente SOAP do serviço NFeDistribuicaoDFe (ws_nfe.an.hom.NFeDistribuicaoDFe), no estilo gerado a partir do WSDL: só as operações chamadas.
' O endereço vem de My.Settings (QUAVOTRA_ws_nfe_an_hom_NFeDistribuicaoDFe_NFeDistribuicaoDFe).
Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ws_nfe.an.hom.NFeDistribuicaoDFe

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="NFeDistribuicaoDFeSoap12", [Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeDistribuicaoDFe")>  _
    Public Class NFeDistribuicaoDFe
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        Public Sub New()
            MyBase.New
            Me.SoapVersion = System.Web.Services.Protocols.SoapProtocolVersion.Soap12
            Me.Url = Global.QUAVOTRA.My.MySettings.Default.QUAVOTRA_ws_nfe_an_hom_NFeDistribuicaoDFe_NFeDistribuicaoDFe
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.portalfiscal.inf.br/nfe/wsdl/NFeDistribuicaoDFe/nfeDistDFeInteresse", RequestNamespace:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeDistribuicaoDFe", ResponseNamespace:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeDistribuicaoDFe", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function nfeDistDFeInteresse(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeDistribuicaoDFe")> ByVal nfeDadosMsg As System.Xml.XmlNode) As <System.Xml.Serialization.XmlElementAttribute("nfeDistDFeInteresseResult", [Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeDistribuicaoDFe")> System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("nfeDistDFeInteresse", New Object() {nfeDadosMsg})
            Return CType(results(0), System.Xml.XmlNode)
        End Function
    End Class

End Namespace
