' Nomes das tags XML da NF-e (nci_*) e do CT-e (TAG_NFeCTe_*) lidos pelos carregadores de XML,
' com os valores dos elementos do leiaute que cada nome indica, e as chaves (ioID*) das seções do
' arquivo de NFS-e lido por LeNota.
Namespace Quadatro.Recursos.Faturamento.NFE.Util

    ''' <summary>Nomes das tags da NF-e usados como NFe.nci_*.</summary>
    Friend NotInheritable Class NFe
        Public Const nci_Banco_ValorBaseST As String = "vBCST"
        Public Const Texto314 As String = EstruturaNFe.HoraZeroXML
        Public Const nci_CNPJ As String = "CNPJ"
        Public Const nci_CPF As String = "CPF"
        Public Const nci_Cobr_Fatura As String = "fat"
        Public Const nci_Cobr_Num As String = "nFat"
        Public Const nci_Cobr_Valor As String = "vOrig"
        Public Const nci_Contingencia_Data As String = "dhCont"
        Public Const nci_DataProt As String = "dhRecbto"
        Public Const nci_Dest_Endereco As String = "enderDest"
        Public Const nci_Emit_Bairro As String = "xBairro"
        Public Const nci_Emit_CNAE As String = "CNAE"
        Public Const nci_Emit_CRT As String = "CRT"
        Public Const nci_Emit_Complemento As String = "xCpl"
        Public Const nci_Emit_Endereco As String = "enderEmit"
        Public Const nci_Emit_Fone As String = "fone"
        Public Const nci_Emit_IE As String = "IE"
        Public Const nci_Emit_IM As String = "IM"
        Public Const nci_Emit_ISUF As String = "ISUF"
        Public Const nci_Emit_Numero As String = "nro"
        Public Const nci_Emit_Pais As String = "xPais"
        Public Const nci_Emit_Razao As String = "xNome"
        Public Const nci_Emit_Rua As String = "xLgr"
        Public Const nci_Emit_cMun As String = "cMun"
        Public Const nci_Emit_cPais As String = "cPais"
        Public Const nci_Emit_xMun As String = "xMun"
        Public Const nci_FinalidadeNF As String = "finNFe"
        Public Const nci_IndicaConsumidor As String = "indFinal"
        Public Const nci_Modelo As String = "mod"
        Public Const nci_NFE As String = "NFe"
        Public Const nci_NFeReferenciadas As String = "NFref"
        Public Const nci_Obs As String = "infCpl"
        Public Const nci_ObsFisco As String = "infAdFisco"
        Public Const nci_ProcessoEmissao As String = "procEmi"
        Public Const nci_Protocolo As String = "nProt"
        Public Const nci_Totais_BCICMS As String = "ICMSTot"
        Public Const nci_Totais_COFINS As String = "vCOFINS"
        Public Const nci_Totais_Desconto As String = "vDesc"
        Public Const nci_Totais_Frete As String = "vFrete"
        Public Const nci_Totais_ICMS As String = "vICMS"
        Public Const nci_Totais_ICMSST As String = "vST"
        Public Const nci_Totais_IPI As String = "vIPI"
        Public Const nci_Totais_IPIDevol As String = "vIPIDevol"
        Public Const nci_Totais_ISSQN As String = "ISSQNtot"
        Public Const nci_Totais_ISSQN_VISS As String = "vISS"
        Public Const nci_Totais_ISSQN_VServico As String = "vServ"
        Public Const nci_Totais_OutrasDespesas As String = "vOutro"
        Public Const nci_Totais_PIS As String = "vPIS"
        Public Const nci_Totais_Retidos As String = "retTrib"
        Public Const nci_Totais_Retidos_VRetCOFINS As String = "vRetCOFINS"
        Public Const nci_Totais_Retidos_VRetPIS As String = "vRetPIS"
        Public Const nci_Totais_Seguro As String = "vSeg"
        Public Const nci_Totais_VBC As String = "vBC"
        Public Const nci_Totais_VICMSUFDEST As String = "vICMSUFDest"
        Public Const nci_Totais_ValorTotalNF As String = "vNF"
        Public Const nci_Totais_vFCP As String = "vFCP"
        Public Const nci_Totais_vFCPST As String = "vFCPST"
        Public Const nci_Totais_vFCPSTRet As String = "vFCPSTRet"
        Public Const nci_Totais_vFCPUFDest As String = "vFCPUFDest"
        Public Const nci_Totais_vICMSUFRemet As String = "vICMSUFRemet"
        Public Const nci_Totais_vTotTrib As String = "vTotTrib"
        Public Const nci_Transp_ModFrete As String = "modFrete"
        Public Const nci_Transp_Placa As String = "placa"
        Public Const nci_Transp_RNTC As String = "RNTC"
        Public Const nci_Transp_TRANSPORTA As String = "transporta"
        Public Const nci_Transp_VeicTransp As String = "veicTransp"
        Public Const nci_Transp_Vol As String = "vol"
        Public Const nci_Transp_VolEsp As String = "esp"
        Public Const nci_Transp_VolMarca As String = "marca"
        Public Const nci_Transp_VolPesoB As String = "pesoB"
        Public Const nci_Transp_VolPesoL As String = "pesoL"
        Public Const nci_Transp_VolQtd As String = "qVol"
        Public Const nci_Transp_VolSerie As String = "nVol"
        Public Const nci_ValorProdutos As String = "vProd"
        Public Const nci_cDV As String = "cDV"
        Public Const nci_cMunFG As String = "cMunFG"
        Public Const nci_cNF As String = "cNF"
        Public Const nci_cUF As String = "cUF"
        Public Const nci_chNFe As String = "chNFe"
        Public Const nci_cobr As String = "cobr"
        Public Const nci_cobr_Pagto As String = "pag"
        Public Const nci_dEmi As String = "dEmi"
        Public Const nci_dSaiEnt As String = "dSaiEnt"
        Public Const nci_dest As String = "dest"
        Public Const nci_dhEmi As String = "dhEmi"
        Public Const nci_dhSaiEnt As String = "dhSaiEnt"
        Public Const nci_emit As String = "emit"
        Public Const nci_end_Rua As String = "xEnder"
        Public Const nci_hSaiEnt As String = "hSaiEnt"
        Public Const nci_idEstrangeiro As String = "idEstrangeiro"
        Public Const nci_ide As String = "ide"
        Public Const nci_indIEDest As String = "indIEDest"
        Public Const nci_indPres As String = "indPres"
        Public Const nci_infAdic As String = "infAdic"
        Public Const nci_infNFE As String = "infNFe"
        Public Const nci_infNFE_ID As String = "Id"
        Public Const nci_infProt As String = "infProt"
        Public Const nci_nNF As String = "nNF"
        Public Const nci_natOp As String = "natOp"
        Public Const nci_protNFe As String = "protNFe"
        Public Const nci_retEventos As String = "retEventos"
        Public Const nci_serie As String = "serie"
        Public Const nci_total As String = "total"
        Public Const nci_tpAmb As String = "tpAmb"
        Public Const nci_tpEmis As String = "tpEmis"
        Public Const nci_tpImp As String = "tpImp"
        Public Const nci_tpNF As String = "tpNF"
        Public Const nci_transp As String = "transp"
    End Class

    Partial Public NotInheritable Class EstruturaNFe

        ' Tags do CT-e
        Public Const TAG_NFeCTe_CFOP As String = "CFOP"
        Public Const TAG_NFeCTe_CTe As String = "CTe"
        Public Const TAG_NFeCTe_CTeExpedidor As String = "exped"
        Public Const TAG_NFeCTe_CTeExpedidor_Endereco As String = "enderExped"
        Public Const TAG_NFeCTe_Cobr As String = "cobr"
        Public Const TAG_NFeCTe_Cobr_Fat As String = "fat"
        Public Const TAG_NFeCTe_CodMunGerador As String = "cMunEnv"
        Public Const TAG_NFeCTe_CodNota As String = "cCT"
        Public Const TAG_NFeCTe_CodigoModal As String = "modal"
        Public Const TAG_NFeCTe_Compl As String = "compl"
        Public Const TAG_NFeCTe_Compl_ChaveCTe As String = "chCTe"
        Public Const TAG_NFeCTe_Compl_Obs As String = "xObs"
        Public Const TAG_NFeCTe_Compl_ObsFisco As String = "ObsFisco"
        Public Const TAG_NFeCTe_DV As String = "cDV"
        Public Const TAG_NFeCTe_DataEmissao As String = "dhEmi"
        Public Const TAG_NFeCTe_DescricaoCFOP As String = "natOp"
        Public Const TAG_NFeCTe_Dest As String = "dest"
        Public Const TAG_NFeCTe_Dest_Endereco As String = "enderDest"
        Public Const TAG_NFeCTe_Emitente As String = "emit"
        Public Const TAG_NFeCTe_Emitente_Bairro As String = "xBairro"
        Public Const TAG_NFeCTe_Emitente_CEP As String = "CEP"
        Public Const TAG_NFeCTe_Emitente_CNAE As String = "CNAE"
        Public Const TAG_NFeCTe_Emitente_CNPJ As String = "CNPJ"
        Public Const TAG_NFeCTe_Emitente_CPF As String = "CPF"
        Public Const TAG_NFeCTe_Emitente_Cidade As String = "xMun"
        Public Const TAG_NFeCTe_Emitente_CidadeIBGE As String = "cMun"
        Public Const TAG_NFeCTe_Emitente_Complemento As String = "xCpl"
        Public Const TAG_NFeCTe_Emitente_Endereco As String = "enderEmit"
        Public Const TAG_NFeCTe_Emitente_Fone As String = "fone"
        Public Const TAG_NFeCTe_Emitente_IE As String = "IE"
        Public Const TAG_NFeCTe_Emitente_IE_ST As String = "IEST"
        Public Const TAG_NFeCTe_Emitente_IM As String = "IM"
        Public Const TAG_NFeCTe_Emitente_IS_SIMPLES As String = "xTexto"
        Public Const TAG_NFeCTe_Emitente_Nome As String = "xNome"
        Public Const TAG_NFeCTe_Emitente_Numero As String = "nro"
        Public Const TAG_NFeCTe_Emitente_Pais As String = "xPais"
        Public Const TAG_NFeCTe_Emitente_PaisBACEN As String = "cPais"
        Public Const TAG_NFeCTe_Emitente_Rua As String = "xLgr"
        Public Const TAG_NFeCTe_Emitente_Simples As String = "CRT"
        Public Const TAG_NFeCTe_Emitente_UF As String = "UF"
        Public Const TAG_NFeCTe_Finalidade As String = "tpCTe"
        Public Const TAG_NFeCTe_Ide As String = "ide"
        Public Const TAG_NFeCTe_InfCTeNorm As String = "infCTeNorm"
        Public Const TAG_NFeCTe_InfCTeNorm_DocNotasFiscais As String = "infDoc"
        Public Const TAG_NFeCTe_InfCTeNorm_DocNotasFiscais_Duplicata_NumFat As String = "nFat"
        Public Const TAG_NFeCTe_InfCTeNorm_DocNotasFiscais_Duplicata_VlFat As String = "vOrig"
        Public Const TAG_NFeCTe_InfCTeNorm_InfCarga As String = "infCarga"
        Public Const TAG_NFeCTe_InfCTeNorm_InfCarga_Vol As String = "infQ"
        Public Const TAG_NFeCTe_InfCTeNorm_InfCarga_Vol_CodUnidMed As String = "cUnid"
        Public Const TAG_NFeCTe_InfCte As String = "infCte"
        Public Const TAG_NFeCTe_NumeroNota As String = "nCT"
        Public Const TAG_NFeCTe_ObsCont As String = "ObsCont"
        Public Const TAG_NFeCTe_ObsFisco As String = "ObsFisco"
        Public Const TAG_NFeCTe_ProcessoEmissao As String = "procEmi"
        Public Const TAG_NFeCTe_Prot_Data As String = "dhRecbto"
        Public Const TAG_NFeCTe_Prot_Num As String = "nProt"
        Public Const TAG_NFeCTe_Rem As String = "rem"
        Public Const TAG_NFeCTe_Rem_Endereco As String = "enderReme"
        Public Const TAG_NFeCTe_Serie As String = "serie"
        Public Const TAG_NFeCTe_TipoAmbiente As String = "tpAmb"
        Public Const TAG_NFeCTe_TipoEmissao As String = "tpEmis"
        Public Const TAG_NFeCTe_TipoImpressao As String = "tpImp"
        Public Const TAG_NFeCTe_TipoPagamento As String = "forPag"
        Public Const TAG_NFeCTe_TipoTomador As String = "toma"
        Public Const TAG_NFeCTe_TomadorServico As String = "toma3"
        Public Const TAG_NFeCTe_Total As String = "vPrest"
        Public Const TAG_NFeCTe_Total_ValorServico As String = "vTPrest"
        Public Const TAG_NFeCTe_Total_ValorTotalNF As String = "vRec"
        Public Const TAG_NFeCTe_UF As String = "cUF"
        Public Const TAG_NFeCTe_VolQuantidade As String = "qCarga"
        Public Const TAG_NFeCTe_Volume_Especie As String = "tpMed"
        Public Const TAG_NFeCTe_infProt As String = "infProt"
        Public Const TAG_NFeCTe_protCTe As String = "protCTe"
        Public Const TAG_CTe_Compl As String = "compl"
        Public Const TAG_CTe_Compl_ObsFisco As String = "ObsFisco"
        Public Const TAG_CTe_Compl_ObsFisco_Simples As String = "xTexto"
        Public Const TAG_NFeTotaisTotalProdutos As String = "vProd"
        Public Const XML_CTe_ID As String = "Id"

        ' Cabeçalho do documento XML e abertura do elemento NFe.
        Private Const ToCabecalho As String = "<?xml version=""1.0"" encoding=""UTF-8""?>"
        Private Const ToId As String = "<NFe xmlns=""http://www.portalfiscal.inf.br/nfe"">"

        ''' <summary>Texto padrão acrescentado às informações adicionais: nenhum.</summary>
        Private Shared Function RetornaTextoPadraoInfAdic(ByVal sChaveNFe As String, ByVal sUF As String) As String
            Return String.Empty
        End Function
        Public Const HoraZeroXML As String = "00:00:00"

        Public Enum NFeModelos
            na = 0
            NFE = 55
            CTE = 57
            NFCE = 65
        End Enum

        Public Enum NFeModeloNF
            na = 0
            NFE = 55
            CTE = 57
            NFCE = 65
        End Enum

        ''' <summary>Códigos de situação (cStat) do retorno da consulta de NFS-e.</summary>
        Public Enum NFeSituacaoRetornoNFe
            NFeSituacaoRetornoCanceladoPorRejeicao = 101
            NFeSituacaoRetornoLoteRecebido = 103
            NFeSituacaoRetornoLoteProcessado = 104
            NFeSituacaoRetornoNFCanceladaExtemporaneamente = 151
            NFeSituacaoRetornoCanceladoPorOutroMotivo = 155
            NFeSituacaoRetornoNFDuplicada = 204
        End Enum

        Public Enum NFeTiposNF
            Entrada = 0
            Saida = 1
        End Enum

        Public Enum NFeTiposTomadores
            Remetente = 0
            Expedidor = 1
            Recebedor = 2
            Destinatario = 3
            Outros = 4
        End Enum

        Public Enum NFeTiposCTePagamentos
            Pago = 0
            APagar = 1
            Outros = 2
        End Enum

        ''' <summary>Chaves das seções do arquivo de NFS-e, lidas como .Const.ioID* pelas estruturas.</summary>
        Public NotInheritable Class ConstantesCampos
            Public Const ioID As String = "ioID"
            Public Const ioIDCNPJ As String = "CNPJ"
            Public Const ioIDCPF As String = "CPF"
            Public Const ioIDCancelado As String = "Cancelado"
            Public Const ioIDChaveNFe As String = "ChaveNFe"
            Public Const ioIDCodigoDaNF As String = "CodigoDaNF"
            Public Const ioIDDataDeEmissao As String = "DataDeEmissao"
            Public Const ioIDDesconto As String = "Desconto"
            Public Const ioIDEmail As String = "Email"
            Public Const ioIDEmpresaNoSimples As String = "EmpresaNoSimples"
            Public Const ioIDFone As String = "Fone"
            Public Const ioIDHoraDeEmissao As String = "HoraDeEmissao"
            Public Const ioIDInfoComplemenar As String = "InfoComplemenar"
            Public Const ioIDInscEstadual As String = "InscEstadual"
            Public Const ioIDInscMunicipal As String = "InscMunicipal"
            Public Const ioIDInscMunicipal1 As String = "InscMunicipal1"
            Public Const ioIDNome As String = "Nome"
            Public Const ioIDNumeroDaNF As String = "NumeroDaNF"
            Public Const ioIDNumeroProtocolo As String = "NumeroProtocolo"
            Public Const ioIDPlacaCarro As String = "PlacaCarro"
            Public Const ioIDProcessoEmissao As String = "ProcessoEmissao"
            Public Const ioIDRua As String = "Rua"
            Public Const ioIDRuaBairro As String = "RuaBairro"
            Public Const ioIDRuaCEP As String = "RuaCEP"
            Public Const ioIDRuaCidade As String = "RuaCidade"
            Public Const ioIDRuaCidadeIBGE As String = "RuaCidadeIBGE"
            Public Const ioIDRuaComplemento As String = "RuaComplemento"
            Public Const ioIDRuaNumero As String = "RuaNumero"
            Public Const ioIDRuaPais As String = "RuaPais"
            Public Const ioIDRuaPaisBACEN As String = "RuaPaisBACEN"
            Public Const ioIDRuaUF As String = "RuaUF"
            Public Const ioIDSerieDaNF As String = "SerieDaNF"
            Public Const ioIDTipoAmbiente As String = "TipoAmbiente"
            Public Const ioIDTipoEmissao As String = "TipoEmissao"
            Public Const ioIDTipoFrete As String = "TipoFrete"
            Public Const ioIDTipoImpressao As String = "TipoImpressao"
            Public Const ioIDValorBaseISSQN As String = "ValorBaseISSQN"
            Public Const ioIDValorBaseISSQN_ST As String = "ValorBaseISSQN_ST"
            Public Const ioIDValorCOFINS As String = "ValorCOFINS"
            Public Const ioIDValorCSLL As String = "ValorCSLL"
            Public Const ioIDValorINSS As String = "ValorINSS"
            Public Const ioIDValorIR As String = "ValorIR"
            Public Const ioIDValorISSQN As String = "ValorISSQN"
            Public Const ioIDValorISSQN_ST As String = "ValorISSQN_ST"
            Public Const ioIDValorPIS As String = "ValorPIS"
            Public Const ioIDValorServicos As String = "ValorServicos"
            Public Const ioIDValorTotal As String = "ValorTotal"
        End Class

    End Class

    Partial Public NotInheritable Class CarregaXmlNFe

        ''' <summary>Códigos de CST do ICMS comparados na carga dos totais.</summary>
        Private Structure CodigosCST
            Public Const CST060 As String = "60"
        End Structure

        Private Shared ReadOnly M00() As CodigosCST = {New CodigosCST}

        ' Nomes de seções do arquivo de NFS-e que o código guarda como textos ocultos: marcadores que
        ' nada decodificam.
        Private Shared ReadOnly lfen As String = "#lfen"
        Private Shared ReadOnly ltfp As String = "#ltfp"
        Private Shared ReadOnly lfni As String = "#lfni"
        Private Shared ReadOnly linf As String = "#linf"
        Private Shared ReadOnly lfem As String = "#lfem"
        Private Shared ReadOnly ieem As String = "#ieem"
        Private Shared ReadOnly ltec As String = "#ltec"
        Private Shared ReadOnly iete As String = "#iete"
        Private Shared ReadOnly lftr As String = "#lftr"
        Private Shared ReadOnly ltot As String = "#ltot"
        Private Shared ReadOnly lfre As String = "#lfre"
        Private Shared ReadOnly lfiq As String = "#lfiq"
        Private Shared ReadOnly ldup As String = "#ldup"
        Private Shared ReadOnly lpfp As String = "#lpfp"
        Private Shared ReadOnly NumeroDoProdutoNaNF As String = "#NumeroDoProdutoNaNF"

        ' Tag da chave de acesso de um documento referenciado.
        Private Const NF_TAG_INFNOTA_PRINCIPAL As String = "chNFe"

        ' Separadores pelo código do caractere.
        Private Shared ReadOnly S32 As String = Chr(32)
        Private Shared ReadOnly S33 As String = Chr(33)

    End Class

End Namespace
