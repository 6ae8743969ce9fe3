Imports System.Security.Cryptography.X509Certificates
Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util
Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.WebServices

''' <summary>
''' The NF-e situation query through 003's NFeConsultaNF.ConsultarNF (the key-only overload that NFeUtil.NFeConsultarNF
''' calls, UF taken from the key) against the tax authorities' stand-in, with a certificate in the CurrentUser "MY" store.
''' </summary>
Public Class ConsultaSituacaoTests

    <Fact>
    Public Sub ConsultarNF_NotaAutorizadaNoLoteVemComProtocoloEDistribuicao_ChaveNuncaEnviadaFalha()
        Dim sChave As String = New ChavesNFe().GeraChaveNFe("SP", New Date(2024, 5, 10), "11222333000181", "55", "1", 4321, EstruturaNFe.NFeTiposEmissao.NFeTipoEmissaoNormal)
        Using oServidor As New SefazSoap.SefazSoapServidor()
            StatusServicoTestes.ApontarConfiguracao("QUAVOTRA_ws_nfe_sp_hom_NfeConsultaProtocolo_NFeConsultaProtocolo4", oServidor.Endereco & "ws/NFeConsultaProtocolo4.asmx")
            Dim sProtocoloLote As String = NORRARA.XHtml.LerTag("nProt", SefazStandInTests.EnviarLote(oServidor, sChave).OuterXml)
            Assert.Equal(15, sProtocoloLote.Length)

            Dim oCertificado As X509Certificate2 = CertificadoTeste.InstalarComChave("Emitente Consulta " & Guid.NewGuid().ToString("N"))
            Try
                ' Without a certificate that 003 finds, ConsultarNF would stop at a message box.
                Assert.True(oCertificado.Verify())
                Dim sSujeito As String = oCertificado.Subject
                Dim sErros As String = String.Empty, sDistribuicao As String = String.Empty
                Dim sProtocolo As String = String.Empty, sCancelamento As String = String.Empty
                Dim vSituacao As EstruturaNFe.NFeSituacaoNF = EstruturaNFe.NFeSituacaoNF.NFeSituacaoNenhuma

                Assert.True(New NFeConsultaNF().ConsultarNF("35", sChave, True, sSujeito, sErros, sDistribuicao, sProtocolo, sCancelamento, vSituacao), sErros)
                Assert.Equal(EstruturaNFe.NFeSituacaoNF.NFeSituacaoAutorizada, vSituacao)
                Assert.Equal(sProtocoloLote, sProtocolo)
                ' An authorised note's answer holds no retCancNFe: the document is its protNFe alone.
                Assert.StartsWith("<nfeProc versao=""4.00"" xmlns=""http://www.portalfiscal.inf.br/nfe""><protNFe", sDistribuicao)
                Assert.Equal(sChave, NORRARA.XHtml.LerTag("chNFe", sDistribuicao))
                Assert.Equal(sProtocoloLote, NORRARA.XHtml.LerTag("nProt", sDistribuicao))

                ' Given the emission XML, the document holds the note before its protNFe.
                Dim sEmissao As String = NFeTestes.XmlNFeSemProtocolo(sChave)
                Assert.True(New NFeConsultaNF().ConsultarNF("35", sChave, sEmissao, True, sSujeito, sErros, sDistribuicao), sErros)
                Assert.StartsWith("<nfeProc versao=""4.00"" xmlns=""http://www.portalfiscal.inf.br/nfe"">" & sEmissao & "<protNFe", sDistribuicao)

                Dim sNuncaEnviada As String = New ChavesNFe().GeraChaveNFe("SP", New Date(2024, 5, 10), "11222333000181", "55", "1", 4322, EstruturaNFe.NFeTiposEmissao.NFeTipoEmissaoNormal)
                sErros = String.Empty : sProtocolo = String.Empty : vSituacao = EstruturaNFe.NFeSituacaoNF.NFeSituacaoNenhuma

                Assert.False(New NFeConsultaNF().ConsultarNF("35", sNuncaEnviada, True, sSujeito, sErros, sDistribuicao, sProtocolo, sCancelamento, vSituacao))
                Assert.Contains("217 - Rejeicao: NF-e nao consta na base de dados da SEFAZ", sErros)
                Assert.Equal(EstruturaNFe.NFeSituacaoNF.NFeSituacaoNenhuma, vSituacao)
                Assert.Equal(String.Empty, sProtocolo)

                ' A cancelled note answered with its protNFe and no retCancNFe, then with neither.
                Dim oNota As Object = CType(GetType(SefazSoap.SefazSoapServidor).GetField("oNotas", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(oServidor), IDictionary)(sChave)
                oNota.GetType().GetField("Status").SetValue(oNota, "101")
                Assert.True(New NFeConsultaNF().ConsultarNF("35", sChave, True, sSujeito, sErros, sDistribuicao, sProtocolo, sCancelamento, vSituacao), sErros)
                Assert.Equal(EstruturaNFe.NFeSituacaoNF.NFeSituacaoCancelada, vSituacao)
                oNota.GetType().GetField("ProtNFe").SetValue(oNota, String.Empty)
                Assert.True(New NFeConsultaNF().ConsultarNF("35", sChave, True, sSujeito, sErros, sDistribuicao, sProtocolo, sCancelamento, vSituacao), sErros)
            Finally
                CertificadoTeste.Remover(oCertificado)
            End Try
        End Using
    End Sub

End Class
