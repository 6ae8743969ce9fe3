Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE
Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util

''' <summary>
''' The NFS-e jobs of NFeUtil (TipoNFe NFSe) against the Caxias do Sul stand-in (stubs/NFSeCaxias), which both the
''' homologation and the production client reach through their My.Settings addresses, with a certificate with its key in
''' the store 003 searches. Each job names the UF and city its own code names: send and query RS/Caxias, cancel
''' and void RS/Caxias do Sul.
''' </summary>
Public Class NFSeTests

    Private Const Prestador As String = "11222333000181"

    ''' <summary>Runs the job with the stand-in started, both clients pointed at it and the prestador's certificate in the store.</summary>
    Private Shared Sub NoServidor(ByVal acao As Action(Of NFeUtil, String))
        Dim oCertificado As System.Security.Cryptography.X509Certificates.X509Certificate2 = CertificadoTeste.InstalarComChave("Prestador NFSe " & Guid.NewGuid().ToString("N"))
        Try
            Using oServidor As New NFSeCaxias.NFSeServidor()
                StatusServicoTestes.ApontarConfiguracao("QUAVOTRA_ws_nfse_rs_caxias_nfsehomol_ServicosPortService", oServidor.Endereco & "homologacao/ServicosPort")
                StatusServicoTestes.ApontarConfiguracao("QUAVOTRA_ws_nfse_rs_caxias_nfse_ServicosService", oServidor.Endereco & "portal/Servicos")
                acao(New NFeUtil(Prestador, String.Empty, String.Empty, String.Empty, 2, 2), oCertificado.Subject)
            End Using
        Finally
            CertificadoTeste.Remover(oCertificado)
        End Try
    End Sub

    ''' <summary>A service note with one item, filled with what the NFS-e builder (GeraXmlNFSe) reads.</summary>
    Private Shared Function Nota(ByVal iNumero As Integer) As EstruturaNFe.NFeNotaFiscal
        Dim vNota As New EstruturaNFe.NFeNotaFiscal()
        vNota.Cabecalho.ModeloNF = 98
        vNota.Cabecalho.SerieNF = "1"
        vNota.Cabecalho.NumeroNF = iNumero
        vNota.Cabecalho.DataEmissao = Today
        vNota.Emitente.DOC1 = Prestador
        vNota.Emitente.Nome = "Servicos Teste Ltda"
        vNota.Terceiro.DOC1 = "12345678909"
        vNota.Terceiro.TipoPF = True
        vNota.Terceiro.Nome = "Cliente Teste"
        vNota.TotalProdutos = 1
        vNota.ListaProdutos = {New EstruturaNFe.NFeProdutosNF()}
        vNota.ListaProdutos(0).Produto.Descricao = "Manutencao"
        vNota.ListaProdutos(0).Produto.Quantidade = 1
        vNota.ListaProdutos(0).Produto.ValorUnitario = 150
        vNota.ListaProdutos(0).Produto.ValorTotal = 150
        vNota.Totais.ValorTotalNF = 150
        Return vNota
    End Function

    ''' <summary>
    ''' Runs the job while a timer closes the message boxes it opens (modal: their loop runs the timer) and returns how
    ''' many it closed.
    ''' </summary>
    Private Shared Function FechandoCaixas(ByVal acao As Action) As Integer
        Dim iCaixas As Integer = 0
        Using oRelogio As New System.Windows.Forms.Timer() With {.Interval = 100}
            AddHandler oRelogio.Tick, Sub()
                                          For Each oJanela As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form)().ToList()
                                              iCaixas += 1
                                              oJanela.Close()
                                          Next
                                      End Sub
            oRelogio.Start()
            acao()
        End Using
        Return iCaixas
    End Function

    <Fact>
    Public Sub EnviarNF_ConsultarNF_NotaEnviadaVoltaAutorizadaComOProtocolo_ChaveNuncaEnviadaRecusada()
        NoServidor(Sub(oUtil, sSujeito)
                Dim vNota As EstruturaNFe.NFeNotaFiscal = Nota(101)
                Dim sErros As String = String.Empty, sDistribuicao As String = String.Empty, sChave As String = String.Empty
                Dim bOk As Boolean

                ' No box: a download of the note's detail that fails says so in one.
                Assert.Equal(0, FechandoCaixas(Sub() bOk = oUtil.NFeEnviarNF("RS", vNota, True, sSujeito, sErros, sDistribuicao, sChave, False, "Caxias", TiposNFe.NFSe)))
                Assert.True(bOk, sErros)
                Assert.Equal(39, sChave.Length)
                Assert.Equal(EstruturaNFe.NFeSituacaoNF.NFeSituacaoAutorizada, vNota.Cabecalho.Info.SituacaoNF)
                ' The lot's answer (with its protocol) and the note's detail are in the distribution document.
                Dim sProtocolo As String = NORRARA.XHtml.LerTag("Protocolo", NORRARA.XHtml.LerTagXml("ConsultarLoteRpsResposta", sDistribuicao))
                Assert.Equal(sProtocolo, vNota.Cabecalho.Info.Protocolo)
                Assert.Contains("<cdretorno>100</cdretorno><chave>" & sChave & "</chave>", sDistribuicao)

                Dim vSituacao As EstruturaNFe.NFeSituacaoNF = EstruturaNFe.NFeSituacaoNF.NFeSituacaoNenhuma
                Dim sAutorizacao As String = String.Empty, sCancelamento As String = String.Empty
                Assert.Equal(0, FechandoCaixas(Sub() bOk = oUtil.NFeConsultarNF("RS", sChave, vNota, True, sSujeito, sErros, sDistribuicao, vSituacao, sAutorizacao, sCancelamento, "Caxias", TiposNFe.NFSe)))
                Assert.True(bOk, sErros)
                Assert.Equal(EstruturaNFe.NFeSituacaoNF.NFeSituacaoAutorizada, vSituacao)
                Assert.Equal(sProtocolo, sAutorizacao)
                ' The note's detail, from the download.
                Assert.Contains("<cdretorno>100</cdretorno><chave>" & sChave & "</chave>", sDistribuicao)

                ' By the key alone, in production.
                vSituacao = EstruturaNFe.NFeSituacaoNF.NFeSituacaoNenhuma : sAutorizacao = String.Empty
                Assert.Equal(0, FechandoCaixas(Sub() bOk = oUtil.NFeConsultarNFChave(sChave, False, sSujeito, sErros, sDistribuicao, vSituacao, sAutorizacao, sCancelamento, TipoNFe:=TiposNFe.NFSe, Cidade:="Caxias")))
                Assert.True(bOk, sErros)
                Assert.Equal(EstruturaNFe.NFeSituacaoNF.NFeSituacaoAutorizada, vSituacao)
                Assert.Equal(sProtocolo, sAutorizacao)

                ' A key the stand-in never received.
                Dim sNuncaEnviada As String = New ChavesNFe().GeraChaveNFSe("RS", Today, Prestador, "98", "1", 102, EstruturaNFe.NFeTiposEmissao.NFeTipoEmissaoNormal)
                vSituacao = EstruturaNFe.NFeSituacaoNF.NFeSituacaoNenhuma
                FechandoCaixas(Sub() bOk = oUtil.NFeConsultarNFChave(sNuncaEnviada, True, sSujeito, sErros, sDistribuicao, vSituacao, TipoNFe:=TiposNFe.NFSe, Cidade:="Caxias"))
                Assert.False(bOk)
                Assert.Contains("217 - NFS-e nao consta na base de dados da prefeitura", sErros)
                Assert.Equal(EstruturaNFe.NFeSituacaoNF.NFeSituacaoNenhuma, vSituacao)
                   End Sub)
    End Sub

    ''' <summary>Given an emission XML with no chNFe but with infNFe/ide/cNF, the query compares that code with the key's code.</summary>
    <Fact>
    Public Sub ConsultarNF_XmlDeEmissaoComCNFDaChaveConsulta()
        NoServidor(Sub(oUtil, sSujeito)
                Dim vNota As EstruturaNFe.NFeNotaFiscal = Nota(111)
                Dim sErros As String = String.Empty, sDistribuicao As String = String.Empty, sChave As String = String.Empty
                Dim bOk As Boolean
                FechandoCaixas(Sub() bOk = oUtil.NFeEnviarNF("RS", vNota, False, sSujeito, sErros, sDistribuicao, sChave, False, "Caxias", TiposNFe.NFSe))
                Assert.True(bOk, sErros)

                Dim sEmissao As String = "<NFe><infNFe><ide><cNF>" & Mid(sChave, 31, 8) & "</cNF></ide></infNFe></NFe>"
                Dim vSituacao As EstruturaNFe.NFeSituacaoNF = EstruturaNFe.NFeSituacaoNF.NFeSituacaoNenhuma
                FechandoCaixas(Sub() bOk = oUtil.NFeConsultarNF("RS", sChave, sEmissao, False, sSujeito, sErros, sDistribuicao, vSituacao, Cidade:="Caxias", TipoNFe:=TiposNFe.NFSe))
                Assert.True(bOk, sErros)
                Assert.Equal(EstruturaNFe.NFeSituacaoNF.NFeSituacaoAutorizada, vSituacao)

                ' Another note's code still differs.
                FechandoCaixas(Sub() bOk = oUtil.NFeConsultarNF("RS", sChave, sEmissao.Replace(Mid(sChave, 31, 8), "00000001"), False, sSujeito, sErros, sDistribuicao, vSituacao, Cidade:="Caxias", TipoNFe:=TiposNFe.NFSe))
                Assert.False(bOk)
                Assert.Equal("A chave da NFe definida no XML diverge da chave enviada para consulta!", sErros)
                   End Sub)
    End Sub

    <Fact>
    Public Sub CancelarNF_NotaEnviadaFicaCancelada_ChaveNuncaEnviadaRecusada()
        NoServidor(Sub(oUtil, sSujeito)
                Dim vNota As EstruturaNFe.NFeNotaFiscal = Nota(201)
                Dim sErros As String = String.Empty, sDistribuicao As String = String.Empty, sChave As String = String.Empty
                Dim bOk As Boolean
                FechandoCaixas(Sub() bOk = oUtil.NFeEnviarNF("RS", vNota, False, sSujeito, sErros, sDistribuicao, sChave, False, "Caxias", TiposNFe.NFSe))
                Assert.True(bOk, sErros)

                FechandoCaixas(Sub() bOk = oUtil.NFeCancelarNF("RS", sChave, String.Empty, "Cancelado", False, sSujeito, sErros, sDistribuicao, False, "Caxias do Sul", TiposNFe.NFSe))
                Assert.True(bOk, sErros)
                Call New System.Xml.XmlDocument().LoadXml(sDistribuicao)
                ' The request sent: the note's key as its number, the prestador's CNPJ as the tax ID.
                Assert.Equal(sChave, NORRARA.XHtml.LerTag("NumeroNfse", sDistribuicao))
                Assert.Equal(Prestador, NORRARA.XHtml.LerTag("CpfCnpj", sDistribuicao))
                Dim vSituacao As EstruturaNFe.NFeSituacaoNF = EstruturaNFe.NFeSituacaoNF.NFeSituacaoNenhuma
                FechandoCaixas(Sub() bOk = oUtil.NFeConsultarNF("RS", sChave, False, sSujeito, sErros, sDistribuicao, vSituacao, Cidade:="Caxias", TipoNFe:=TiposNFe.NFSe))
                Assert.True(bOk, sErros)
                Assert.Equal(EstruturaNFe.NFeSituacaoNF.NFeSituacaoCancelada, vSituacao)

                Dim sNuncaEnviada As String = New ChavesNFe().GeraChaveNFSe("RS", Today, Prestador, "98", "1", 202, EstruturaNFe.NFeTiposEmissao.NFeTipoEmissaoNormal)
                FechandoCaixas(Sub() bOk = oUtil.NFeCancelarNF("RS", sNuncaEnviada, String.Empty, "Cancelado", True, sSujeito, sErros, sDistribuicao, False, "Caxias do Sul", TiposNFe.NFSe))
                Assert.False(bOk)
                Assert.Contains("NFS-e nao encontrada para a chave " & sNuncaEnviada, sErros)
                   End Sub)
    End Sub

    ''' <summary>A note of an earlier month cancelled now is cancelled after the deadline (151): the query reports it cancelled.</summary>
    <Fact>
    Public Sub ConsultarNF_CanceladaForaDoPrazoVoltaCancelada()
        NoServidor(Sub(oUtil, sSujeito)
                Dim vNota As EstruturaNFe.NFeNotaFiscal = Nota(301)
                vNota.Cabecalho.DataEmissao = Today.AddMonths(-2)
                Dim sErros As String = String.Empty, sDistribuicao As String = String.Empty, sChave As String = String.Empty
                Dim bOk As Boolean
                FechandoCaixas(Sub() bOk = oUtil.NFeEnviarNF("RS", vNota, False, sSujeito, sErros, sDistribuicao, sChave, False, "Caxias", TiposNFe.NFSe))
                Assert.True(bOk, sErros)
                FechandoCaixas(Sub() bOk = oUtil.NFeCancelarNF("RS", sChave, String.Empty, "Cancelado", False, sSujeito, sErros, sDistribuicao, False, "Caxias do Sul", TiposNFe.NFSe))
                Assert.True(bOk, sErros)

                Dim vSituacao As EstruturaNFe.NFeSituacaoNF = EstruturaNFe.NFeSituacaoNF.NFeSituacaoNenhuma
                FechandoCaixas(Sub() bOk = oUtil.NFeConsultarNF("RS", sChave, False, sSujeito, sErros, sDistribuicao, vSituacao, Cidade:="Caxias", TipoNFe:=TiposNFe.NFSe))
                Assert.True(bOk, sErros)
                Assert.Contains("<cStat>151</cStat>", sDistribuicao)
                Assert.Equal(EstruturaNFe.NFeSituacaoNF.NFeSituacaoCancelada, vSituacao)
                   End Sub)
    End Sub

    <Fact>
    Public Sub InutilizarNF_NumerosRegistradosEmHomologacaoEEmProducao()
        NoServidor(Sub(oUtil, sSujeito)
                Dim sErros As String = String.Empty, sDistribuicao As String = String.Empty
                Dim bOk As Boolean

                FechandoCaixas(Sub() bOk = oUtil.NFeInutilizarNF("RS", Prestador, "1", 5, 6, String.Empty, True, sSujeito, sErros, sDistribuicao, "Caxias do Sul", TiposNFe.NFSe))
                Assert.True(bOk, sErros)
                Assert.Contains("<situacao>100</situacao>", sDistribuicao)
                Assert.Contains("<numeroNota>5</numeroNota><serieNota>1</serieNota><numeroNota>6</numeroNota><serieNota>1</serieNota>", NORRARA.XHtml.LerTag("retornoInutilizacao", sDistribuicao))

                FechandoCaixas(Sub() bOk = oUtil.NFeInutilizarNF("RS", Prestador, "1", 7, 7, String.Empty, False, sSujeito, sErros, sDistribuicao, "Caxias do Sul", TiposNFe.NFSe))
                Assert.True(bOk, sErros)
                Assert.Contains("<situacao>100</situacao>", sDistribuicao)
                   End Sub)
    End Sub

    ''' <summary>The city refuses a number already voided (situacao 200): the voiding fails with the service's message.</summary>
    <Fact>
    Public Sub InutilizarNF_NumeroJaInutilizadoRecusado()
        NoServidor(Sub(oUtil, sSujeito)
                Dim sErros As String = String.Empty, sDistribuicao As String = String.Empty
                Dim bOk As Boolean
                FechandoCaixas(Sub() bOk = oUtil.NFeInutilizarNF("RS", Prestador, "1", 8, 8, String.Empty, True, sSujeito, sErros, sDistribuicao, "Caxias do Sul", TiposNFe.NFSe))
                Assert.True(bOk, sErros)

                FechandoCaixas(Sub() bOk = oUtil.NFeInutilizarNF("RS", Prestador, "1", 8, 8, String.Empty, True, sSujeito, sErros, sDistribuicao, "Caxias do Sul", TiposNFe.NFSe))
                Assert.False(bOk)
                Assert.Contains("Numero 8 da serie 1 ja inutilizado", sErros)
                   End Sub)
    End Sub

End Class
