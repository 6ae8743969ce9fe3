' Maps a CTe transport document onto the same NFeNotaFiscal structure used for NF-e invoices,
' filling the header, the parties, cargo volumes, billing, observations and protocol data.
' LeXMLCTe works block by block. Before each block it sets FullPath to a chain of tag names from
' the CTe root down to a group, then reads single fields from that group with LeCampoXML. Each
' party (emitente, expedidor, destinatario, remetente) raises ProcurarTerceiro with its document.
' StrDocTerceiroLogado decides which party becomes NotaFiscal.Terceiro and whether the invoice and
' duplicates are loaded. Products must be read before totals, because the tax totals are sums over
' the product list.
Imports System.Xml
Imports NORRARA

Namespace Quadatro.Recursos.Faturamento.NFE.Util
Partial Public NotInheritable Class CarregaXmlNFe
#Region "Declarações"

	''' <summary>
	''' Root node that the cargo-volume block starts from when it walks FullPath step by step with
	''' FuncoesNFe.RetornaNodeXML.
	''' </summary>
	Private XMLNFe As XmlNode
	''' <summary>
	''' Document of the party whose view is being loaded. It is reduced to digits and compared with
	''' each party's DOC1, both to choose NotaFiscal.Terceiro and to decide whether the invoice and
	''' duplicates are read.
	''' </summary>
	Private StrDocTerceiroLogado As String
#End Region

#Region "Funções/Rotinas privadas"
    ''' <summary>
    ''' Rotina que carrega os dados do XML para o objeto desejado
    ''' </summary>
    ''' <param name="XML">XML do CTe</param>
    ''' <param name="NotaFiscal">Nota Fiscal a ser carregada</param>
    ''' <param name="Erro">Descrição do erro, se houver</param>
    ''' <remarks>Para NFe: http://www.nfe.fazenda.gov.br/portal/exibirArquivo.aspx?conteudo=HoSHefQq4Mw=</remarks>
    Private Function LeXMLCTe(ByVal XML As String, ByRef NotaFiscal As EstruturaNFe.NFeNotaFiscal, ByRef Erro As String) As Boolean
        ' FullPath starts at the ide group and is reassigned before every block. Any field read
        ' after a reassignment comes from the new group, so keep each LeCampoXML call after the
        ' FullPath it belongs to.
        Dim FullPath() As String = {EstruturaNFe.TAG_NFeCTe_CTe, EstruturaNFe.TAG_NFeCTe_InfCte, EstruturaNFe.TAG_NFeCTe_Ide}
        Dim I As Int32

        With NotaFiscal.Cabecalho
            ' The model is set to CTE whatever the XML says, because this routine only handles CTe
            ' documents.
            .ModeloNF = EstruturaNFe.NFeModelos.CTE
            .CodigoUF = Numeros.Val(LeCampoXML(EstruturaNFe.TAG_NFeCTe_UF, FullPath, String.Empty, False, False))
            .CodigoNF = Numeros.Val(LeCampoXML(EstruturaNFe.TAG_NFeCTe_CodNota, FullPath, String.Empty, False, False))
            ' The CFOP is parsed as a number, cast with CInt and passed through
            ' Formatacao.ImpZeros with width 4. The resulting Cabecalho.CFOP is later handed to
            ' LeProdutosCTe.
            .CFOP = Formatacao.ImpZeros(CInt(Numeros.Val(LeCampoXML(EstruturaNFe.TAG_NFeCTe_CFOP, FullPath, String.Empty, False, False))), 4, False, True, False)
            .DescricaoCFOP = Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_DescricaoCFOP, FullPath, String.Empty, False, False))
            .SerieNF = Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Serie, FullPath, String.Empty, False, False))
            .NumeroNF = Numeros.Val(LeCampoXML(EstruturaNFe.TAG_NFeCTe_NumeroNota, FullPath, String.Empty, False, False))
            ' Split uses CompareMethod.Text, so a lowercase "t" also separates the date from the
            ' time. For "yyyy-mm-ddThh:mm:ss-03:00", DataHora(0) holds the date part and
            ' DataHora(1) holds "hh:mm:ss-03:00".
            Dim DataHora() As String = Split(Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_DataEmissao, FullPath, String.Empty, True, False)), "T", -1, CompareMethod.Text)
            ' This forces exactly two elements. With no "T", index 1 exists but holds Nothing, and
            ' Trim turns that into an empty string; any extra pieces are dropped.
            ReDim Preserve DataHora(1)
            ' The date part is normalised by ProcessaDataXML and Formata_Data, and slashes become
            ' dashes before CDate. CDate raises an exception on text it cannot parse, and nothing
            ' here catches it.
            .DataEmissao = CDate(Formatacao.Formata_Data(FuncoesNFe.ProcessaDataXML(DataHora(0)), Formatacao.FormatoDatas.ISO8601, False).Replace("/"c, "-"c))
            ' The emission time is not kept in HoraEmissao; the time part is stored as
            ' EmbarqueHora instead.
            .HoraEmissao = String.Empty
            .EmbarqueData = .DataEmissao
            ' When the emission date is at or before the literal threshold, the shipping time is
            ' left blank instead of taken from the XML.
            If .EmbarqueData <= #1/1/1753# Then
                .EmbarqueHora = String.Empty
            Else
                ' Left(..., 8) keeps only hh:mm:ss, dropping the offset or fraction. For example,
                ' "10:15:30-03:00" becomes "10:15:30".
                .EmbarqueHora = Left(Trim(DataHora(1)), 8)
            End If
            ' A time equal to HoraZeroXML counts as no time at all.
            If .EmbarqueHora = EstruturaNFe.HoraZeroXML Then .EmbarqueHora = String.Empty
            ' TipoNF is fixed as Saida, so the TipoEntrada comparison further down is False for
            ' every CTe.
            .TipoNF = EstruturaNFe.NFeTiposNF.Saida
            .CodigoCidade = Numeros.Val(LeCampoXML(EstruturaNFe.TAG_NFeCTe_CodMunGerador, FullPath, String.Empty, False, False))
            .TipoImpressao = Numeros.Val(LeCampoXML(EstruturaNFe.TAG_NFeCTe_TipoImpressao, FullPath, String.Empty, False, False))
            .TipoEmissao = Numeros.Val(LeCampoXML(EstruturaNFe.TAG_NFeCTe_TipoEmissao, FullPath, String.Empty, False, False))
            .DV = Numeros.Val(LeCampoXML(EstruturaNFe.TAG_NFeCTe_DV, FullPath, String.Empty, False, False))
            .TipoAmbiente = Numeros.Val(LeCampoXML(EstruturaNFe.TAG_NFeCTe_TipoAmbiente, FullPath, String.Empty, False, False))
            .FinalidadeNF = Numeros.Val(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Finalidade, FullPath, String.Empty, False, False))
            ' The consumer and presence indicators do not come from the CTe; they are filled with
            ' fixed values.
            .IndicaConsumidor = EstruturaNFe.NFeTiposConsumidores.ConsumidorNormal
            .IndicaPresenca = EstruturaNFe.NFePresencasConsumidores.NaoSeAplica
            .Processo = Numeros.Val(LeCampoXML(EstruturaNFe.TAG_NFeCTe_ProcessoEmissao, FullPath, String.Empty, False, False))
            .TipoEntrada = (.TipoNF = EstruturaNFe.NFeTiposNF.Entrada)
        End With

        ' TipoPagamento is read here and later decides TipoFrete and whether billing data is
        ' loaded.
        NotaFiscal.CTe.Modal = Numeros.Val(LeCampoXML(EstruturaNFe.TAG_NFeCTe_CodigoModal, FullPath, String.Empty, False, False))
        NotaFiscal.CTe.TipoPagamento = CType(Numeros.Val(LeCampoXML(EstruturaNFe.TAG_NFeCTe_TipoPagamento, FullPath, String.Empty, False, False)), EstruturaNFe.NFeTiposCTePagamentos)

        ' The service-taker type lives one level deeper, in a subgroup of ide.
        FullPath = {EstruturaNFe.TAG_NFeCTe_CTe, EstruturaNFe.TAG_NFeCTe_InfCte, EstruturaNFe.TAG_NFeCTe_Ide, EstruturaNFe.TAG_NFeCTe_TomadorServico}
        NotaFiscal.CTe.TomadorServico = CType(Numeros.Val(LeCampoXML(EstruturaNFe.TAG_NFeCTe_TipoTomador, FullPath, String.Empty, False, False)), EstruturaNFe.NFeTiposTomadores)

        FullPath = {EstruturaNFe.TAG_NFeCTe_CTe, EstruturaNFe.TAG_NFeCTe_InfCte, EstruturaNFe.TAG_NFeCTe_Emitente}

        With NotaFiscal.Emitente
            ' This emitter value sets the two Simples flags on Emitente.
            ' NotaFiscal.EmpresaNoSimples is then replaced by the later read from the compl
            ' observations group, while the flags keep what was derived here.
            NotaFiscal.EmpresaNoSimples = Numeros.Val(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_Simples, FullPath, String.Empty, False, False))
            .EmitenteNoSimples = (NotaFiscal.EmpresaNoSimples = EstruturaNFe.NFeSituacaoTributEmit.NFeSibTribEmitSimples OrElse NotaFiscal.EmpresaNoSimples = EstruturaNFe.NFeSituacaoTributEmit.NFeSibTribEmitSimplesExcedido)
            .EmitenteNoSimplesFaturamentoExcedido = (NotaFiscal.EmpresaNoSimples = EstruturaNFe.NFeSituacaoTributEmit.NFeSibTribEmitSimplesExcedido)
            ' The CNPJ digits are tried first. Only when they are empty is the CPF read and TipoPF
            ' set to True; if both tags are absent, DOC1 stays empty and TipoPF is still True.
            .DOC1 = Formatacao.So_Numeros(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_CNPJ, FullPath, String.Empty, False, False), False)
            .TipoPF = False
            If .DOC1 = String.Empty Then
                .DOC1 = Formatacao.So_Numeros(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_CPF, FullPath, String.Empty, False, False), False)
                .TipoPF = True
            End If
            ' The event is raised after DOC1 is settled, so handlers receive the CNPJ or CPF
            ' digits along with the Codigo field.
            RaiseEvent ProcurarTerceiro(.DOC1, .Codigo)
            .Nome = Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_Nome, FullPath, String.Empty, False, False))
            .IE = Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_IE, FullPath, String.Empty, False, False))
            .IE_ST = Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_IE_ST, FullPath, String.Empty, False, False))
            .IM = Formatacao.So_Numeros(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_IM, FullPath, String.Empty, False, False), False)

            .CNAE = Formatacao.So_Numeros(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_CNAE, FullPath, String.Empty, False, False), False)
            .Suframa = String.Empty

            ' FullPath switches to the address subgroup while the With target stays Emitente. For
            ' the emitter, Fone is read from the address group, unlike the other parties.
            FullPath = {EstruturaNFe.TAG_NFeCTe_CTe, EstruturaNFe.TAG_NFeCTe_InfCte, EstruturaNFe.TAG_NFeCTe_Emitente, EstruturaNFe.TAG_NFeCTe_Emitente_Endereco}
            .Endereco.Rua = Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_Rua, FullPath, String.Empty, False, False))
            .Endereco.Numero = Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_Numero, FullPath, String.Empty, False, False))
            .Endereco.Complemento = Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_Complemento, FullPath, String.Empty, False, False))
            .Endereco.Bairro = Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_Bairro, FullPath, String.Empty, False, False))
            .Endereco.CidadeIBGE = Numeros.Val(Formatacao.So_Numeros(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_CidadeIBGE, FullPath, String.Empty, False, False), False))
            .Endereco.Cidade = Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_Cidade, FullPath, String.Empty, False, False))
            .Endereco.UF = UCase(Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_UF, FullPath, String.Empty, False, False)))
            .Endereco.Pais = Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_Pais, FullPath, String.Empty, False, False))
            .Endereco.PaisBACEN = Numeros.Val(Formatacao.So_Numeros(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_PaisBACEN, FullPath, String.Empty, False, False), False))
            .Endereco.CEP = Formatacao.So_Numeros(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_CEP, FullPath, String.Empty, False, False), False)
            .Endereco.Fone = Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_Fone, FullPath, String.Empty, False, False))
        End With

        ' CTe.Emitente is assigned only after the emitter and its address are complete. The
        ' Terceiro selection later compares against CTe.Emitente.DOC1.
        NotaFiscal.CTe.Emitente = NotaFiscal.Emitente

        ' The expedidor block reuses the Emitente tag constants under a different group, so its
        ' child tags are expected to have the same names.
        FullPath = {EstruturaNFe.TAG_NFeCTe_CTe, EstruturaNFe.TAG_NFeCTe_InfCte, EstruturaNFe.TAG_NFeCTe_CTeExpedidor}

        With NotaFiscal.CTe.Expedidor
            .DOC1 = Formatacao.So_Numeros(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_CNPJ, FullPath, String.Empty, False, False), False)
            .TipoPF = False
            If .DOC1 = String.Empty Then
                .DOC1 = Formatacao.So_Numeros(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_CPF, FullPath, String.Empty, False, False), False)
                .TipoPF = True
            End If
            RaiseEvent ProcurarTerceiro(.DOC1, .Codigo)
            .Nome = Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_Nome, FullPath, String.Empty, False, False))
            .IE = Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_IE, FullPath, String.Empty, False, False))
            ' Fone is read from the party group itself before FullPath moves to the address
            ' subgroup.
            .Endereco.Fone = Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_Fone, FullPath, String.Empty, False, False))
            .IE_ST = Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_IE_ST, FullPath, String.Empty, False, False))
            .IM = Formatacao.So_Numeros(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_IM, FullPath, String.Empty, False, False), False)

            .CNAE = Formatacao.So_Numeros(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_CNAE, FullPath, String.Empty, False, False), False)
            .Suframa = String.Empty

            FullPath = {EstruturaNFe.TAG_NFeCTe_CTe, EstruturaNFe.TAG_NFeCTe_InfCte, EstruturaNFe.TAG_NFeCTe_CTeExpedidor, EstruturaNFe.TAG_NFeCTe_CTeExpedidor_Endereco}
            .Endereco.Rua = Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_Rua, FullPath, String.Empty, False, False))
            .Endereco.Numero = Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_Numero, FullPath, String.Empty, False, False))
            .Endereco.Complemento = Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_Complemento, FullPath, String.Empty, False, False))
            .Endereco.Bairro = Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_Bairro, FullPath, String.Empty, False, False))
            .Endereco.CidadeIBGE = Numeros.Val(Formatacao.So_Numeros(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_CidadeIBGE, FullPath, String.Empty, False, False), False))
            .Endereco.Cidade = Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_Cidade, FullPath, String.Empty, False, False))
            .Endereco.UF = UCase(Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_UF, FullPath, String.Empty, False, False)))
            .Endereco.Pais = Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_Pais, FullPath, String.Empty, False, False))
            .Endereco.PaisBACEN = Numeros.Val(Formatacao.So_Numeros(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_PaisBACEN, FullPath, String.Empty, False, False), False))
            .Endereco.CEP = Formatacao.So_Numeros(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_CEP, FullPath, String.Empty, False, False), False)
        End With

        ' EmpresaNoSimples is read again from the Simples field in the compl observations group. A
        ' value of 1 gives Simples; any other value, including a missing tag, gives Normal.
        FullPath = {EstruturaNFe.TAG_NFeCTe_CTe, EstruturaNFe.TAG_NFeCTe_InfCte, EstruturaNFe.TAG_CTe_Compl, EstruturaNFe.TAG_CTe_Compl_ObsFisco, EstruturaNFe.TAG_CTe_Compl_ObsFisco_Simples}
        NotaFiscal.EmpresaNoSimples = IIf(Numeros.Val(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_IS_SIMPLES, FullPath, String.Empty, False, False)) = 1, EstruturaNFe.NFeSituacaoTributEmit.NFeSibTribEmitSimples, EstruturaNFe.NFeSituacaoTributEmit.NFeSibTribEmitNormal)

        FullPath = {EstruturaNFe.TAG_NFeCTe_CTe, EstruturaNFe.TAG_NFeCTe_InfCte, EstruturaNFe.TAG_NFeCTe_Dest}

        ' The destinatario is read like the other parties, except for the fields the existing note
        ' blanks.
        With NotaFiscal.CTe.Destinatario
            .DOC1 = Formatacao.So_Numeros(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_CNPJ, FullPath, String.Empty, False, False), False)
            .TipoPF = False
            If .DOC1 = String.Empty Then
                .DOC1 = Formatacao.So_Numeros(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_CPF, FullPath, String.Empty, False, False), False)
                .TipoPF = True
            End If
            RaiseEvent ProcurarTerceiro(.DOC1, .Codigo)
            .Nome = Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_Nome, FullPath, String.Empty, False, False))
            ' IE_ST, IM, Suframa and CNAE are always blank for the recipient.
            .IE = Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_IE, FullPath, String.Empty, False, False))
            .IE_ST = String.Empty
            .IM = String.Empty
            .Suframa = String.Empty
            .CNAE = String.Empty
            ' The phone comes from the dest group, read before FullPath changes to the address
            ' subgroup.
            .Endereco.Fone = Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_Fone, FullPath, String.Empty, False, False))

            FullPath = {EstruturaNFe.TAG_NFeCTe_CTe, EstruturaNFe.TAG_NFeCTe_InfCte, EstruturaNFe.TAG_NFeCTe_Dest, EstruturaNFe.TAG_NFeCTe_Dest_Endereco}
            .Endereco.Rua = Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_Rua, FullPath, String.Empty, False, False))
            .Endereco.Numero = Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_Numero, FullPath, String.Empty, False, False))
            .Endereco.Complemento = Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_Complemento, FullPath, String.Empty, False, False))
            .Endereco.Bairro = Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_Bairro, FullPath, String.Empty, False, False))
            .Endereco.CidadeIBGE = Numeros.Val(Formatacao.So_Numeros(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_CidadeIBGE, FullPath, String.Empty, False, False), False))
            .Endereco.Cidade = Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_Cidade, FullPath, String.Empty, False, False))
            .Endereco.UF = UCase(Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_UF, FullPath, String.Empty, False, False)))
            .Endereco.Pais = Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_Pais, FullPath, String.Empty, False, False))
            .Endereco.PaisBACEN = Numeros.Val(Formatacao.So_Numeros(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_PaisBACEN, FullPath, String.Empty, False, False), False))
            .Endereco.CEP = Formatacao.So_Numeros(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_CEP, FullPath, String.Empty, False, False), False)
        End With

        FullPath = {EstruturaNFe.TAG_NFeCTe_CTe, EstruturaNFe.TAG_NFeCTe_InfCte, EstruturaNFe.TAG_NFeCTe_Rem}

        ' The remetente follows the same pattern as the expedidor, with the phone read from the
        ' rem group.
        With NotaFiscal.CTe.Remetente
            .DOC1 = Formatacao.So_Numeros(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_CNPJ, FullPath, String.Empty, False, False), False)
            .TipoPF = False
            If .DOC1 = String.Empty Then
                .DOC1 = Formatacao.So_Numeros(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_CPF, FullPath, String.Empty, False, False), False)
                .TipoPF = True
            End If
            RaiseEvent ProcurarTerceiro(.DOC1, .Codigo)
            .Nome = Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_Nome, FullPath, String.Empty, False, False))
            .IE = Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_IE, FullPath, String.Empty, False, False))
            .Endereco.Fone = Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_Fone, FullPath, String.Empty, False, False))
            .IE_ST = Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_IE_ST, FullPath, String.Empty, False, False))
            .IM = Formatacao.So_Numeros(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_IM, FullPath, String.Empty, False, False), False)

            .CNAE = Formatacao.So_Numeros(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_CNAE, FullPath, String.Empty, False, False), False)
            .Suframa = String.Empty

            FullPath = {EstruturaNFe.TAG_NFeCTe_CTe, EstruturaNFe.TAG_NFeCTe_InfCte, EstruturaNFe.TAG_NFeCTe_Rem, EstruturaNFe.TAG_NFeCTe_Rem_Endereco}
            .Endereco.Rua = Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_Rua, FullPath, String.Empty, False, False))
            .Endereco.Numero = Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_Numero, FullPath, String.Empty, False, False))
            .Endereco.Complemento = Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_Complemento, FullPath, String.Empty, False, False))
            .Endereco.Bairro = Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_Bairro, FullPath, String.Empty, False, False))
            .Endereco.CidadeIBGE = Numeros.Val(Formatacao.So_Numeros(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_CidadeIBGE, FullPath, String.Empty, False, False), False))
            .Endereco.Cidade = Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_Cidade, FullPath, String.Empty, False, False))
            .Endereco.UF = UCase(Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_UF, FullPath, String.Empty, False, False)))
            .Endereco.Pais = Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_Pais, FullPath, String.Empty, False, False))
            .Endereco.PaisBACEN = Numeros.Val(Formatacao.So_Numeros(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_PaisBACEN, FullPath, String.Empty, False, False), False))
            .Endereco.CEP = Formatacao.So_Numeros(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Emitente_CEP, FullPath, String.Empty, False, False), False)
        End With

        ' Origin documents come first from the notes listed under infCTeNorm. Only when that
        ' yields an empty array are references looked for under the rem group.
        NotaFiscal.CTe.NFOrigem = LeReferenciasCTe({EstruturaNFe.TAG_NFeCTe_CTe, EstruturaNFe.TAG_NFeCTe_InfCte, EstruturaNFe.TAG_NFeCTe_InfCTeNorm, EstruturaNFe.TAG_NFeCTe_InfCTeNorm_DocNotasFiscais})
        If NotaFiscal.CTe.NFOrigem.Length = 0 Then NotaFiscal.CTe.NFOrigem = LeReferenciasCTe({EstruturaNFe.TAG_NFeCTe_CTe, EstruturaNFe.TAG_NFeCTe_InfCte, EstruturaNFe.TAG_NFeCTe_Rem})

        ' ReDim to -1 leaves a zero-length array, so CTe references are kept only in CTe.NFOrigem
        ' and not in the header list.
        ReDim NotaFiscal.Cabecalho.NFsReferenciadas(-1)

        ' The parties are checked in a fixed order: Destinatario, Remetente, Emitente, Expedidor.
        ' When one document fills several roles the first match wins, and when nothing matches,
        ' Terceiro is left unchanged.
        Dim StrDoc1 As String = Formatacao.So_Numeros(StrDocTerceiroLogado, False)
        If StrDoc1 = NotaFiscal.CTe.Destinatario.DOC1 Then
            NotaFiscal.Terceiro = NotaFiscal.CTe.Destinatario
        ElseIf StrDoc1 = NotaFiscal.CTe.Remetente.DOC1 Then
            NotaFiscal.Terceiro = NotaFiscal.CTe.Remetente
        ElseIf StrDoc1 = NotaFiscal.CTe.Emitente.DOC1 Then
            NotaFiscal.Terceiro = NotaFiscal.CTe.Emitente
        ElseIf StrDoc1 = NotaFiscal.CTe.Expedidor.DOC1 Then
            NotaFiscal.Terceiro = NotaFiscal.CTe.Expedidor
        End If

        FullPath = {EstruturaNFe.TAG_NFeCTe_CTe, EstruturaNFe.TAG_NFeCTe_InfCte}
        ' LeProdutosCTe receives the infCte path, TotalProdutos and the header CFOP. The totals
        ' loop below reads TotalProdutos entries, so this call must come first.
        NotaFiscal.ListaProdutos = LeProdutosCTe(FullPath, NotaFiscal.TotalProdutos, NotaFiscal.Cabecalho.CFOP)

        With NotaFiscal.Totais
            FullPath = {EstruturaNFe.TAG_NFeCTe_CTe, EstruturaNFe.TAG_NFeCTe_InfCte, EstruturaNFe.TAG_NFeCTe_InfCTeNorm, EstruturaNFe.TAG_NFeCTe_InfCTeNorm_InfCarga}
            .ValorTotalProdutos = Numeros.ValEx(LeCampoXML(EstruturaNFe.TAG_NFeTotaisTotalProdutos, FullPath, String.Empty, False, False), 0)
            ' The cargo value is taken from the products-total tag. A zero or negative result
            ' falls back to the other total tag in the same infCarga group.
            If .ValorTotalProdutos <= 0 Then .ValorTotalProdutos = Numeros.ValEx(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Total_ValorTotalNF, FullPath, String.Empty, False, False), 0)

            ' The totals are zeroed before accumulating, so loading into a reused structure does
            ' not add to old values.
            .ICMS.ValorICMS = 0
            .ICMS.ValorICMSST = 0
            .ICMS.ValorBase = 0
            .ICMS.ValorBaseST = 0
            .ValorPIS = 0
            .ValorCOFINS = 0
            ' The tax fields of each product are summed; with TotalProdutos = 0 the loop does not
            ' run and the totals stay zero. For example, product ICMS values of 12.5 and 7.5 give
            ' ValorICMS 20.
            For I = 0 To NotaFiscal.TotalProdutos - 1
                .ICMS.ValorICMS += NotaFiscal.ListaProdutos(I).Imposto.ValorICMS
                .ICMS.ValorICMSST += NotaFiscal.ListaProdutos(I).Imposto.ValorICMS_ST
                .ICMS.ValorBase += NotaFiscal.ListaProdutos(I).Imposto.BaseICMS
                .ICMS.ValorBaseST += NotaFiscal.ListaProdutos(I).Imposto.BaseICMS_ST
                .ValorPIS += NotaFiscal.ListaProdutos(I).Imposto.ValorPIS
                .ValorCOFINS += NotaFiscal.ListaProdutos(I).Imposto.ValorCOFINS
            Next

            FullPath = {EstruturaNFe.TAG_NFeCTe_CTe, EstruturaNFe.TAG_NFeCTe_InfCte, EstruturaNFe.TAG_NFeCTe_Total}
            NotaFiscal.Totais.ISSQN.ValorServicos = Numeros.ValEx(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Total_ValorServico, FullPath, String.Empty, False, False), 0)
            ' The CTe total is the service value plus the summed ICMS ST. For example, 1000 in
            ' services and 30 in ST gives ValorTotalNF 1030.
            .ValorTotalNF = .ISSQN.ValorServicos + .ICMS.ValorICMSST
        End With

        With NotaFiscal.Transp
            FullPath = {EstruturaNFe.TAG_NFeCTe_CTe, EstruturaNFe.TAG_NFeCTe_InfCte, EstruturaNFe.TAG_NFeCTe_InfCTeNorm, EstruturaNFe.TAG_NFeCTe_InfCTeNorm_InfCarga}
            .VolEspecie = LeCampoXML(EstruturaNFe.TAG_NFeCTe_Volume_Especie, FullPath, String.Empty, False, False)
            ' The walk starts at XMLNFe and follows each FullPath tag in turn. It stops at the
            ' first missing step and leaves aNode Nothing, which skips the volume loop entirely.
            Dim aNode As XmlNode = XMLNFe
            For I = 0 To UBound(FullPath)
                aNode = FuncoesNFe.RetornaNodeXML(aNode, FullPath(I), String.Empty, False, False)
                If aNode Is Nothing Then Exit For
            Next

            If Not aNode Is Nothing Then
                Dim SegNode As XmlNode
                For Each SegNode In aNode.ChildNodes
                    ' The child name is lower-cased and trimmed before the comparison, so only a
                    ' lowercase constant can ever match.
                    If LCase(Trim(SegNode.Name)) = EstruturaNFe.TAG_NFeCTe_InfCTeNorm_InfCarga_Vol Then
                        ' The unit code picks the target field: 1 fills VolPesoLiquido, 2 fills
                        ' VolPesoBruto and 3 fills VolQuantidade. Other codes are ignored, and for
                        ' repeated codes the last element wins.
                        Select Case Numeros.Val(FuncoesNFe.LeCampoXML_R(SegNode, EstruturaNFe.TAG_NFeCTe_InfCTeNorm_InfCarga_Vol_CodUnidMed, Nothing))
                            Case 1
                                .VolPesoLiquido = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(SegNode, EstruturaNFe.TAG_NFeCTe_VolQuantidade, Nothing), 0)
                            Case 2
                                .VolPesoBruto = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(SegNode, EstruturaNFe.TAG_NFeCTe_VolQuantidade, Nothing), 0)
                            Case 3
                                .VolQuantidade = Numeros.Val(FuncoesNFe.LeCampoXML_R(SegNode, EstruturaNFe.TAG_NFeCTe_VolQuantidade, Nothing))
                        End Select
                    End If
                Next
            End If
            ' Each missing weight is copied from the other one. For example, liquid 250 with no
            ' gross weight gives a gross weight of 250; when both are zero, both stay zero.
            If .VolPesoBruto <= 0 And .VolPesoLiquido > 0 Then .VolPesoBruto = .VolPesoLiquido
            If .VolPesoLiquido <= 0 And .VolPesoBruto > 0 Then .VolPesoLiquido = .VolPesoBruto
        End With

        With NotaFiscal.Cobranca
            Dim GeraFaturaDuplicata As Boolean = False
            ' A payment type of 1 maps to Terceiro freight; every other value maps to Emitente
            ' freight.
            If NotaFiscal.CTe.TipoPagamento = 1 Then
                NotaFiscal.Transp.TipoFrete = EstruturaNFe.TiposFretes.Terceiro
            Else
                NotaFiscal.Transp.TipoFrete = EstruturaNFe.TiposFretes.Emitente
            End If
            ' Payment type 2 never loads billing. Otherwise the destinatario needs Terceiro
            ' freight, and remetente or expedidor need non-Terceiro freight, in both cases with
            ' TomadorServico 0. For example, payment 0, logged party remetente and taker 0 give
            ' Emitente freight, so billing is loaded.
            If NotaFiscal.CTe.TipoPagamento <> 2 Then
                Dim StrDocCobranca As String = Formatacao.So_Numeros(StrDocTerceiroLogado, False)
                If StrDocCobranca = NotaFiscal.CTe.Destinatario.DOC1 Then
                    If NotaFiscal.Transp.TipoFrete = EstruturaNFe.TiposFretes.Terceiro And NotaFiscal.CTe.TomadorServico = 0 Then GeraFaturaDuplicata = True
                ElseIf StrDocCobranca = NotaFiscal.CTe.Remetente.DOC1 OrElse StrDocCobranca = NotaFiscal.CTe.Expedidor.DOC1 Then
                    If NotaFiscal.Transp.TipoFrete <> EstruturaNFe.TiposFretes.Terceiro And NotaFiscal.CTe.TomadorServico = 0 Then GeraFaturaDuplicata = True
                End If
            End If
            If GeraFaturaDuplicata Then
                FullPath = {EstruturaNFe.TAG_NFeCTe_CTe, EstruturaNFe.TAG_NFeCTe_InfCte, EstruturaNFe.TAG_NFeCTe_Cobr, EstruturaNFe.TAG_NFeCTe_Cobr_Fat}

                ' The invoice number and total come from the fat subgroup of cobr.
                .Fatura.Fatura = Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_InfCTeNorm_DocNotasFiscais_Duplicata_NumFat, FullPath, String.Empty, False, False))
                .Fatura.ValorTotal = Numeros.ValEx(LeCampoXML(EstruturaNFe.TAG_NFeCTe_InfCTeNorm_DocNotasFiscais_Duplicata_VlFat, FullPath, String.Empty, False, False), 0)

                FullPath = {EstruturaNFe.TAG_NFeCTe_CTe, EstruturaNFe.TAG_NFeCTe_InfCte, EstruturaNFe.TAG_NFeCTe_Cobr}

                ' The duplicates are read from the cobr group, with the emission date passed to
                ' CarregaDuplicatas. TotalDuplicatas is handed in alongside the result.
                .Duplicatas = CarregaDuplicatas(FullPath, .TotalDuplicatas, NotaFiscal.Cabecalho.DataEmissao, Nothing, 0)
            End If
        End With

        With NotaFiscal.Cabecalho.Info
            FullPath = {EstruturaNFe.TAG_NFeCTe_CTe, EstruturaNFe.TAG_NFeCTe_InfCte, EstruturaNFe.TAG_NFeCTe_Compl}
            ' Obs from compl is followed directly by the ObsCont text, with no separator between
            ' them.
            .Obs = Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Compl_Obs, FullPath, String.Empty, True, False))
            FullPath = {EstruturaNFe.TAG_NFeCTe_CTe, EstruturaNFe.TAG_NFeCTe_InfCte, EstruturaNFe.TAG_NFeCTe_ObsCont}
            .Obs += Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Compl_ObsFisco, FullPath, String.Empty, True, False))

            FullPath = {EstruturaNFe.TAG_NFeCTe_CTe, EstruturaNFe.TAG_NFeCTe_InfCte, EstruturaNFe.TAG_NFeCTe_ObsFisco}
            .ObsFisco = Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Compl_ObsFisco, FullPath, String.Empty, True, False))
            ' The protocol path starts at protCTe rather than under the CTe group, unlike every
            ' other path here.
            FullPath = {EstruturaNFe.TAG_NFeCTe_protCTe, EstruturaNFe.TAG_NFeCTe_infProt}
            .ChaveNFe = Formatacao.So_Numeros(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Compl_ChaveCTe, FullPath, String.Empty, False, False), False)
            .Protocolo = Formatacao.So_Numeros(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Prot_Num, FullPath, String.Empty, False, False), False)

            ' The protocol date-time is split the same way as the emission date, forcing two
            ' elements.
            Dim S() As String = Split(Trim(LeCampoXML(EstruturaNFe.TAG_NFeCTe_Prot_Data, FullPath, String.Empty, True, False)), "T", -1, CompareMethod.Text)
            ReDim Preserve S(1)

            ' The time part is appended after "T". When the XML has no time, S(1) is Nothing and
            ' the result ends with a bare "T".
            .DataProtocolo = Formatacao.Formata_Data(FuncoesNFe.ProcessaDataXML(S(0)), Formatacao.FormatoDatas.ISO8601, False).Replace("/"c, "-"c) + "T" + S(1)

            ' When the protocol carries no key, the XML_CTe_ID attribute of infCte under the CTe
            ' root is used instead, reduced to its digits.
            If Trim(.ChaveNFe) = String.Empty Then
                FullPath = {EstruturaNFe.TAG_NFeCTe_CTe}
                .ChaveNFe = Formatacao.So_Numeros(LeCampoXML(EstruturaNFe.TAG_NFeCTe_InfCte, FullPath, EstruturaNFe.XML_CTe_ID, False, False), False)
            End If
        End With

        ' Every run that reaches the end returns True; no path in this method returns False.
        Return True
    End Function

#End Region

End Class
End Namespace
