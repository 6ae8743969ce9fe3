Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util
Imports QUAVOTRA.ws_nfe

''' <summary>
''' The SOAP clients of 003 (SP, homologation) against the tax authorities' stand-in: a lot sent to
''' authorisation, its receipt, the situation query as NFeConsultaNF builds it, and events.
''' </summary>
Public Class SefazStandInTests

    Private Const NsNFe As String = "http://www.portalfiscal.inf.br/nfe"

    Friend Shared Function Mensagem(ByVal sXml As String) As XmlNode
        Dim oDoc As New XmlDocument()
        oDoc.LoadXml(sXml)
        Return oDoc.DocumentElement
    End Function

    Private Shared Function Nos(ByVal oRetorno As XmlNode, ByVal sTag As String) As XmlNodeList
        Return oRetorno.SelectNodes(".//*[local-name()='" & sTag & "']")
    End Function

    Private Shared Function Tag(ByVal oRetorno As XmlNode, ByVal sTag As String) As String
        Return NORRARA.XHtml.LerTag(sTag, oRetorno.OuterXml)
    End Function

    Private Shared Function Chave(ByVal iNumero As Integer) As String
        Return New ChavesNFe().GeraChaveNFe("SP", New Date(2024, 5, 10), "11222333000181", "55", "1", iNumero, EstruturaNFe.NFeTiposEmissao.NFeTipoEmissaoNormal)
    End Function

    ''' <summary>Sends the notes in one lot and asks for its receipt; returns the receipt's answer.</summary>
    Friend Shared Function EnviarLote(ByVal oServidor As SefazSoap.SefazSoapServidor, ByVal ParamArray aChaves As String()) As XmlNode
        StatusServicoTestes.ApontarConfiguracao("QUAVOTRA_ws_nfe_sp_hom_NFeAutorizacao_NFeAutorizacao4", oServidor.Endereco & "ws/NFeAutorizacao4.asmx")
        StatusServicoTestes.ApontarConfiguracao("QUAVOTRA_ws_nfe_sp_hom_NFeRetAutorizacao_NFeRetAutorizacao4", oServidor.Endereco & "ws/NFeRetAutorizacao4.asmx")
        Dim sLote As String = "<enviNFe versao=""4.00"" xmlns=""" & NsNFe & """><idLote>1</idLote><indSinc>0</indSinc>" &
            String.Concat(aChaves.Select(Function(s) NFeTestes.XmlNFeSemProtocolo(s))) & "</enviNFe>"

        Dim oRecebido As XmlNode = New sp.hom.NFeAutorizacao.NFeAutorizacao4().nfeAutorizacaoLote(Mensagem(sLote))
        Assert.Equal("103", Tag(oRecebido, "cStat"))
        Dim sRecibo As String = Tag(oRecebido, "nRec")
        Assert.Equal(15, sRecibo.Length)

        Return New sp.hom.NFeRetAutorizacao.NFeRetAutorizacao4().nfeRetAutorizacaoLote(
            Mensagem("<consReciNFe versao=""4.00"" xmlns=""" & NsNFe & """><tpAmb>2</tpAmb><nRec>" & sRecibo & "</nRec></consReciNFe>"))
    End Function

    ''' <summary>The situation query as NFeConsultaNF.ConsultarNF builds it.</summary>
    Private Shared Function ConsultarSituacao(ByVal oServidor As SefazSoap.SefazSoapServidor, ByVal sChave As String) As XmlNode
        StatusServicoTestes.ApontarConfiguracao("QUAVOTRA_ws_nfe_sp_hom_NfeConsultaProtocolo_NFeConsultaProtocolo4", oServidor.Endereco & "ws/NFeConsultaProtocolo4.asmx")
        Return New sp.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4().nfeConsultaNF(
            Mensagem("<consReciNFe xmlns=""" & NsNFe & """ versao=""4.00""><tpAmb>2</tpAmb><chNFe>" & sChave & "</chNFe></consReciNFe>"))
    End Function

    <Fact>
    Public Sub Lote_DuasNotasVoltamNoReciboComSeusProtocolosEAConsultaAchaUma()
        Using oServidor As New SefazSoap.SefazSoapServidor()
            Dim oRecibo As XmlNode = EnviarLote(oServidor, Chave(1234), Chave(1235))

            Assert.Equal("104", Tag(oRecibo, "cStat"))
            Dim oProtocolos As XmlNodeList = Nos(oRecibo, "infProt")
            Assert.Equal(2, oProtocolos.Count)
            Assert.Equal({Chave(1234), Chave(1235)}, oProtocolos.Cast(Of XmlNode).Select(Function(o) Tag(o, "chNFe")).ToArray())
            Assert.All(oProtocolos.Cast(Of XmlNode), Sub(o) Assert.Equal("100", Tag(o, "cStat")))
            Dim sProtocolo As String = Tag(oProtocolos(1), "nProt")
            Assert.Equal(15, sProtocolo.Length)
            Assert.NotEqual(Tag(oProtocolos(0), "nProt"), sProtocolo)

            Dim oSituacao As XmlNode = ConsultarSituacao(oServidor, Chave(1235))
            Assert.Equal("100", Tag(oSituacao, "cStat"))
            Assert.Equal(sProtocolo, Tag(oSituacao, "nProt"))

            Dim oNuncaEnviada As XmlNode = ConsultarSituacao(oServidor, Chave(999))
            Assert.Equal("217", Tag(oNuncaEnviada, "cStat"))
            Assert.Empty(Nos(oNuncaEnviada, "protNFe"))
        End Using
    End Sub

    <Fact>
    Public Sub Lote_ChaveComDigitoQueNaoConfereERejeitadaENaoFicaGuardada()
        Using oServidor As New SefazSoap.SefazSoapServidor()
            Dim sValida As String = Chave(1234)
            Dim sErrada As String = Left(Chave(1236), 43) & CStr((CInt(Right(Chave(1236), 1)) + 1) Mod 10)

            Dim oProtocolos As XmlNodeList = Nos(EnviarLote(oServidor, sValida, sErrada), "infProt")

            Assert.Equal("100", Tag(oProtocolos(0), "cStat"))
            Assert.Equal("253", Tag(oProtocolos(1), "cStat"))
            Assert.Equal(sErrada, Tag(oProtocolos(1), "chNFe"))
            Assert.Equal(String.Empty, Tag(oProtocolos(1), "nProt"))
            Assert.Equal("217", Tag(ConsultarSituacao(oServidor, sErrada), "cStat"))
            ' The same key sent again is a duplicate, not a second authorisation.
            Assert.Equal("204", Tag(Nos(EnviarLote(oServidor, sValida), "infProt")(0), "cStat"))
        End Using
    End Sub

    <Fact>
    Public Sub Evento_RegistradoSobreNotaGuardadaERecusadoSobreChaveDesconhecida()
        Using oServidor As New SefazSoap.SefazSoapServidor()
            EnviarLote(oServidor, Chave(1234))
            StatusServicoTestes.ApontarConfiguracao("QUAVOTRA_ws_nfe_sp_hom_RecepcaoEvento_NFeRecepcaoEvento4", oServidor.Endereco & "ws/NFeRecepcaoEvento4.asmx")
            ' The correction letter as NFeEventos builds it, one event per key, unsigned.
            Dim Evento = Function(sChave As String, sTipo As String) "<evento versao=""1.00""><infEvento Id=""ID" & sTipo & sChave & "01""><cOrgao>35</cOrgao><tpAmb>2</tpAmb><CNPJ>11222333000181</CNPJ><chNFe>" & sChave & "</chNFe><dhEvento>2024-05-10T11:00:00-03:00</dhEvento><tpEvento>" & sTipo & "</tpEvento><nSeqEvento>1</nSeqEvento><verEvento>1.00</verEvento><detEvento versao=""1.00""><descEvento>Carta de Correcao</descEvento></detEvento></infEvento></evento>"
            Dim Enviar = Function(sEventos As String) New sp.hom.RecepcaoEvento.NFeRecepcaoEvento4().nfeRecepcaoEvento(
                Mensagem("<envEvento xmlns=""" & NsNFe & """ versao=""1.00""><idLote>1</idLote>" & sEventos & "</envEvento>"))

            Dim oRetorno As XmlNode = Enviar(Evento(Chave(1234), "110110") & Evento(Chave(999), "110110"))

            Assert.Equal("128", Tag(oRetorno, "cStat"))
            Dim oEventos As XmlNodeList = Nos(oRetorno, "infEvento")
            Assert.Equal("135", Tag(oEventos(0), "cStat"))
            Assert.Equal(15, Tag(oEventos(0), "nProt").Length)
            Assert.Equal("494", Tag(oEventos(1), "cStat"))
            Assert.Equal("573", Tag(Nos(Enviar(Evento(Chave(1234), "110110")), "infEvento")(0), "cStat"))

            ' A cancellation changes what the situation query answers; the events come with it.
            Assert.Equal("135", Tag(Nos(Enviar(Evento(Chave(1234), "110111")), "infEvento")(0), "cStat"))
            Dim oSituacao As XmlNode = ConsultarSituacao(oServidor, Chave(1234))
            Assert.Equal("101", Tag(oSituacao, "cStat"))
            Assert.Equal(2, Nos(oSituacao, "procEventoNFe").Count)
        End Using
    End Sub

End Class
