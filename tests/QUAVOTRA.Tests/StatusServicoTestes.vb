Imports QUAVOTRA.ws_nfe

Public Class StatusServicoTestes

    ''' <summary>Aponta a configuração (My.Settings do QUAVOTRA) de um cliente SOAP para o substituto local.</summary>
    Friend Shared Sub ApontarConfiguracao(ByVal sNome As String, ByVal sEndereco As String)
        Dim oTipo As Type = GetType(sp.NfeStatusServico.NFeStatusServico4).Assembly.GetType("QUAVOTRA.My.MySettings", True)
        Dim oConfiguracoes As Configuration.ApplicationSettingsBase = CType(oTipo.GetProperty("Default").GetValue(Nothing, Nothing), Configuration.ApplicationSettingsBase)
        oConfiguracoes(sNome) = sEndereco
    End Sub

    Private Shared Function PedidoStatus(ByVal sUF As String) As XmlNode
        Dim oDoc As New XmlDocument()
        oDoc.LoadXml("<consStatServ versao=""4.00"" xmlns=""http://www.portalfiscal.inf.br/nfe""><tpAmb>2</tpAmb><cUF>" & sUF & "</cUF><xServ>STATUS</xServ></consStatServ>")
        Return oDoc.DocumentElement
    End Function

    <Fact>
    Public Sub StatusServico_ClienteSPRespondeEmOperacaoPeloEnderecoDaConfiguracao()
        Using oServidor As New SefazSoap.SefazSoapServidor()
            ApontarConfiguracao("QUAVOTRA_ws_nfe_sp_hom_NfeStatusServico_NFeStatusServico4", oServidor.Endereco & "ws/NFeStatusServico4.asmx")
            Dim oCliente As New sp.hom.NfeStatusServico.NFeStatusServico4()
            Assert.StartsWith(oServidor.Endereco, oCliente.Url)

            Dim oRetorno As XmlNode = oCliente.nfeStatusServicoNF(PedidoStatus("35"))

            Assert.Contains("<xServ>STATUS</xServ>", oServidor.UltimoPedido)
            Assert.Equal("107", NORRARA.XHtml.LerTag("<cStat>", oRetorno.OuterXml))
            Assert.Equal("35", NORRARA.XHtml.LerTag("<cUF>", oRetorno.OuterXml))
        End Using
    End Sub

    <Fact>
    Public Sub StatusServico_ClienteMGDevolveOsNosDoRetorno()
        Using oServidor As New SefazSoap.SefazSoapServidor()
            ApontarConfiguracao("QUAVOTRA_ws_nfe_mg_NfeStatusServico_NFeStatusServico4", oServidor.Endereco & "nfe2/services/NFeStatusServico4")
            Dim oCliente As New mg.NfeStatusServico.NFeStatusServico4()
            Dim oMensagem As New mg.NfeStatusServico.nfeDadosMsg() With {.Any = New XmlNode() {PedidoStatus("31")}}

            Dim oRetorno As XmlNode() = oCliente.nfeStatusServico4(oMensagem)

            Assert.Single(oRetorno)
            Assert.Equal("retConsStatServ", oRetorno(0).LocalName)
            Assert.Equal("31", oRetorno(0)("cUF").InnerText)
        End Using
    End Sub

    <Fact>
    Public Sub StatusServico_SemServidorOErroETraduzido()
        ApontarConfiguracao("QUAVOTRA_ws_nfe_rs_hom_NfeStatusServico_NFeStatusServico4", "http://127.0.0.1:9/ws/NfeStatusServico4.asmx")
        Dim oCliente As New rs.hom.NfeStatusServico.NFeStatusServico4()
        Dim oErro As Exception = Record.Exception(Function() oCliente.nfeStatusServicoNF(PedidoStatus("43")))

        Assert.IsAssignableFrom(Of Net.WebException)(oErro)
        Assert.False(String.IsNullOrEmpty(QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util.FuncoesNFe.TraduzErrosRetornoWebServices(oErro)))
    End Sub

End Class
