Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography.Xml
Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE
Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util

''' <summary>
''' The signed jobs of 003 through NFeUtil (correction letter, cancellation, number voiding, CT-e disagreement, extension
''' request) against the tax authorities' stand-in, SP homologation, on a note sent and authorised there first.
''' </summary>
Public Class EventosNFeUtilTests

    Private Const Cnpj As String = "11222333000181"

    Private Shared Function Chave(ByVal sModelo As String, ByVal iNumero As Integer) As String
        Return New ChavesNFe().GeraChaveNFe("SP", New Date(2024, 5, 10), Cnpj, sModelo, "1", iNumero, EstruturaNFe.NFeTiposEmissao.NFeTipoEmissaoNormal)
    End Function

    ''' <summary>
    ''' Runs the job with NFeUtil, the key and protocol of a note authorised in a stand-in that every event, query and
    ''' voiding address points at, and a certificate with its key in the MY store.
    ''' </summary>
    Private Shared Sub ComNotaAutorizada(ByVal oJob As Action(Of NFeUtil, String, String, X509Certificate2))
        Dim oCertificado As X509Certificate2 = CertificadoTeste.InstalarComChave("Emitente Eventos " & Guid.NewGuid().ToString("N"))
        Try
            Using oServidor As New SefazSoap.SefazSoapServidor()
                For Each sServico As String In {"nfe_sp_hom_RecepcaoEvento_NFeRecepcaoEvento4", "nfe_sp_hom_NfeConsultaProtocolo_NFeConsultaProtocolo4", "nfe_sp_hom_NfeInutilizacao_NFeInutilizacao4", "cte_sp_hom_CteRecepcaoEvento_CteRecepcaoEvento"}
                    StatusServicoTestes.ApontarConfiguracao("QUAVOTRA_ws_" & sServico, oServidor.Endereco & "ws/" & sServico)
                Next
                Dim sChave As String = Chave("55", 5678)
                oJob(New NFeUtil(Cnpj, "", "", "", 4, 2), sChave, NORRARA.XHtml.LerTag("nProt", SefazStandInTests.EnviarLote(oServidor, sChave).OuterXml), oCertificado)
            End Using
        Finally
            CertificadoTeste.Remover(oCertificado)
        End Try
    End Sub

    ''' <summary>The first sTag element of sXml, taken alone: its signature verifies with the certificate; returns the signed reference.</summary>
    Private Shared Function Referencia(ByVal sXml As String, ByVal sTag As String, ByVal oCertificado As X509Certificate2) As String
        Dim oDoc As New XmlDocument()
        oDoc.LoadXml(NORRARA.XHtml.LerTag(sTag, sXml, False, String.Empty, True))
        Dim oAssinatura As New SignedXml(oDoc)
        oAssinatura.LoadXml(CType(oDoc.GetElementsByTagName("Signature", SignedXml.XmlDsigNamespaceUrl)(0), XmlElement))
        Assert.True(oAssinatura.CheckSignature(oCertificado, True))
        Return CType(oAssinatura.SignedInfo.References(0), Reference).Uri
    End Function

    <Fact>
    Public Sub EnviarCCe_OEventoAssinadoEmInfEventoVoltaNaDistribuicao()
        ComNotaAutorizada(Sub(oNFe, sChave, sProtocolo, oCertificado)
                              Dim sSujeito As String = oCertificado.Subject, sErros As String = String.Empty, sDistribuicao As String = String.Empty
                              Assert.True(oNFe.NFeEnviarCCe("35", sChave, "Correcao do endereco de entrega", 1, True, sSujeito, sErros, sDistribuicao), sErros)
                              Assert.Equal("#ID110110" & sChave & "01", Referencia(sDistribuicao, "evento", oCertificado))
                          End Sub)
    End Sub

    ''' <summary>An individual issuer (11-digit CPF) sends the correction letter with its number in the CPF tag.</summary>
    <Fact>
    Public Sub EnviarCCe_EmitentePessoaFisicaVaiNaTagCPF()
        ComNotaAutorizada(Sub(oNFe, sChave, sProtocolo, oCertificado)
                              Dim sSujeito As String = oCertificado.Subject, sErros As String = String.Empty, sDistribuicao As String = String.Empty
                              Assert.True(New NFeUtil("12345678909", "", "", "", 4, 2).NFeEnviarCCe("35", sChave, "Correcao do endereco de entrega", 1, True, sSujeito, sErros, sDistribuicao), sErros)
                              Assert.Equal("12345678909", NORRARA.XHtml.LerTag("CPF", NORRARA.XHtml.LerTag("evento", sDistribuicao)))
                          End Sub)
    End Sub

    <Fact>
    Public Sub CancelarNF_UmaVezSoEAConsultaDaCanceladaTrazOProtocoloDoCancelamento()
        ComNotaAutorizada(Sub(oNFe, sChave, sProtocolo, oCertificado)
                              Dim sSujeito As String = oCertificado.Subject, sErros As String = String.Empty, sDistribuicao As String = String.Empty
                              Assert.True(oNFe.NFeCancelarNF("35", sChave, sProtocolo, "Cancelamento por erro de digitacao", True, sSujeito, sErros, sDistribuicao), sErros)
                              Dim sProtocoloCancelamento As String = NORRARA.XHtml.LerTag("nProt", NORRARA.XHtml.LerTag("infEvento", sDistribuicao))
                              Assert.Equal(15, sProtocoloCancelamento.Length)
                              Assert.Equal("#ID110111" & sChave & "01", Referencia(sDistribuicao, "cancNFe", oCertificado))

                              Assert.False(oNFe.NFeCancelarNF("35", sChave, sProtocolo, "Cancelamento por erro de digitacao", True, sSujeito, sErros, sDistribuicao))
                              Assert.Contains("573", sErros)

                              Dim vSituacao As EstruturaNFe.NFeSituacaoNF = EstruturaNFe.NFeSituacaoNF.NFeSituacaoNenhuma
                              Assert.True(oNFe.NFeConsultarNF("35", sChave, True, sSujeito, sErros, sDistribuicao, vSituacao), sErros)
                              Assert.Equal(EstruturaNFe.NFeSituacaoNF.NFeSituacaoCancelada, vSituacao)
                              Assert.Equal(sProtocoloCancelamento, NORRARA.XHtml.LerTag("nProt", NORRARA.XHtml.LerTag("retCancNFe", sDistribuicao)))
                          End Sub)
    End Sub

    <Fact>
    Public Sub InutilizarNF_InfInutAssinadoEHomologado()
        ComNotaAutorizada(Sub(oNFe, sChave, sProtocolo, oCertificado)
                              Dim sSujeito As String = oCertificado.Subject, sErros As String = String.Empty, sDistribuicao As String = String.Empty
                              Assert.True(oNFe.NFeInutilizarNF("35", Cnpj, "1", 10, 12, "Numeracao pulada por falha do sistema", True, sSujeito, sErros, sDistribuicao), sErros)
                              Assert.Equal("102", NORRARA.XHtml.LerTag("cStat", sDistribuicao))
                              Assert.Equal("#ID35" & Now.ToString("yy") & Cnpj & "55001000000010000000012", Referencia(sDistribuicao, "inutNFe", oCertificado))
                          End Sub)
    End Sub

    <Fact>
    Public Sub CTeRegistraDesacordoServico_AceitoComDigitoQueConfereERecusadoSemEle()
        ComNotaAutorizada(Sub(oNFe, sChave, sProtocolo, oCertificado)
                              Dim sSujeito As String = oCertificado.Subject, sErros As String = String.Empty, sDistribuicao As String = String.Empty
                              Dim sCTe As String = Chave("57", 77)
                              Assert.True(oNFe.CTeRegistraDesacordoServico("35", Cnpj, sCTe, "Servico de transporte nao prestado", True, sSujeito, sErros, sDistribuicao), sErros)

                              Dim sErrada As String = Left(sCTe, 43) & CStr((CInt(Right(sCTe, 1)) + 1) Mod 10)
                              Assert.False(oNFe.CTeRegistraDesacordoServico("35", Cnpj, sErrada, "Servico de transporte nao prestado", True, sSujeito, sErros, sDistribuicao))
                              Assert.Contains("236", sErros)
                          End Sub)
    End Sub

    <Fact>
    Public Sub PedidoProrrogacao_DetPagAssinadoEnviadoEDepoisCancelado()
        ComNotaAutorizada(Sub(oNFe, sChave, sProtocolo, oCertificado)
                              Dim sSujeito As String = oCertificado.Subject, sErros As String = String.Empty, sDistribuicao As String = String.Empty
                              Assert.True(oNFe.NFeEnviarPedidoProrrogacao("35", sChave, sProtocolo, 1, 2, False, 1, True, sSujeito, sErros, sDistribuicao), sErros)
                              Referencia(sDistribuicao, "detPag", oCertificado)
                              Assert.True(oNFe.NFeCancelarPedidoProrrogacao("35", sChave, sProtocolo, "ID910001" & sChave & "01", 1, True, sSujeito, sErros, sDistribuicao), sErros)
                          End Sub)
    End Sub

End Class
