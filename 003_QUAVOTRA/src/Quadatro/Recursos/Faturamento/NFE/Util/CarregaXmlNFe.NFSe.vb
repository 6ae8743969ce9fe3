' Reads a service invoice (NFSe) from the class's parsed XML, starting at NodeXML, into an
' EstruturaNFe.NFeNotaFiscal structure. LeNota goes through the document block by block: header,
' issuing company, counterpart, services, carrier, totals, billing and extras. For each block it
' builds a Sections array of nested section names and passes it, with a field identifier from the
' target's Const, to LeCampoXML. The text that comes back is converted with Numeros.Val,
' Numeros.ValEx, Formatacao.So_Numeros or Trim. The issuer, counterpart and carrier documents are
' raised through the ProcurarTerceiro and ProcurarTransp events so a handler can look each party
' up. LeXMLDuplicatas walks the duplicate nodes itself through FuncoesNFe.RetornaNodeXML.
Imports System.Xml
Imports NORRARA

Namespace Quadatro.Recursos.Faturamento.NFE.Util
Partial Public NotInheritable Class CarregaXmlNFe
    ''' <summary>
    ''' Fills NotaFiscal in place and returns True at the end. The block order matters: the CFOP
    ''' choice needs both addresses already read, and the duplicates need the DataEmissao set in the
    ''' header block.
    ''' </summary>
    Private Function LeNota(ByVal File As String, ByRef NotaFiscal As EstruturaNFe.NFeNotaFiscal, ByRef Msg As String, ByVal criaPropIndev As String) As Boolean
        Dim Sections() As String, T As String

        '********************************************
        ' Carrega os dados do cabecalho da nota fiscal
        '********************************************
        Sections = New String() {lfen, ltfp, lfni, linf}
        ' Model, type, UF code, CFOP description and the fixed flags below are set to constants
        ' for every NFSe. Only the remaining header fields come from the XML.
        With NotaFiscal.Cabecalho
            .ModeloNF = 98
            .TipoXmlNFe = TiposNFe.NFSe
            .CodigoUF = 0
            .CodigoNF = CInt(Numeros.Val(LeCampoXML(.Const.ioIDCodigoDaNF, Sections, String.Empty, False, False)))
            .DescricaoCFOP = Constantes.CFOPNFSe
            .SerieNF = Trim(LeCampoXML(.Const.ioIDSerieDaNF, Sections, String.Empty, False, False))
            .NumeroNF = CInt(Numeros.Val(LeCampoXML(.Const.ioIDNumeroDaNF, Sections, String.Empty, False, False)))
            .DataEmissao = FuncoesNFe.ProcessaDataXML(LeCampoXML(.Const.ioIDDataDeEmissao, Sections, String.Empty, False, False))
            ' Left(…, 5) keeps only hours and minutes, so "14:35:20" becomes "14:35". EmbarqueHora
            ' two lines down keeps the full untruncated text.
            .HoraEmissao = Trim(Left(LeCampoXML(.Const.ioIDHoraDeEmissao, Sections, String.Empty, False, False), 5))
            .EmbarqueData = .DataEmissao
            .EmbarqueHora = Trim(LeCampoXML(.Const.ioIDHoraDeEmissao, Sections, String.Empty, False, False))
            .TipoNF = 1 ' Saída da empresa.....
            .Info.ChaveNFe = Trim(LeCampoXML(.Const.ioIDChaveNFe, Sections, String.Empty, False, False))
            .TipoImpressao = CInt(Numeros.Val(LeCampoXML(.Const.ioIDTipoImpressao, Sections, String.Empty, False, False)))
            ' Only the text OFFLINE selects the contingency emission type, in any letter case and
            ' after trimming. Any other value, including an empty one, gives normal emission.
            If UCase(Trim(LeCampoXML(.Const.ioIDTipoEmissao, Sections, String.Empty, False, False))) = "OFFLINE" Then
                .TipoEmissao = EstruturaNFe.NFeTiposEmissao.NFeTipoEmissaoContingenciaFS
            Else
                .TipoEmissao = EstruturaNFe.NFeTiposEmissao.NFeTipoEmissaoNormal
            End If
            ' Marks the note cancelled only when the field reads SIM. A note whose SituacaoNF was
            ' already cancelled stays cancelled, and any other value leaves SituacaoNF as it was.
            If .Info.SituacaoNF <> EstruturaNFe.NFeSituacaoNF.NFeSituacaoCancelada AndAlso UCase(Trim(LeCampoXML(.Const.ioIDCancelado, Sections, String.Empty, False, False))) = "SIM" Then
                .Info.SituacaoNF = EstruturaNFe.NFeSituacaoNF.NFeSituacaoCancelada
            End If
            .TipoAmbiente = CInt(Numeros.Val(LeCampoXML(.Const.ioIDTipoAmbiente, Sections, String.Empty, False, False))) '1=Produção
            ' Codes 1, 3 and 4 map to their own processes. Anything else, such as 0, 2 or an
            ' unreadable value, falls to the taxpayer application process.
            Select Case Numeros.Val(LeCampoXML(.Const.ioIDProcessoEmissao, Sections, String.Empty, False, False))
                Case 1
                    .Processo = EstruturaNFe.NFETiposProcessosEmissao.NFETipoProcessosEmissaoAvulsaPeloFisco
                Case 3
                    .Processo = EstruturaNFe.NFETiposProcessosEmissao.NFETipoProcessosEmissaoAvulsaContrib
                Case 4
                    .Processo = EstruturaNFe.NFETiposProcessosEmissao.NFETipoProcessosEmissaoEmissorNFeSEFAZ
                Case Else
                    .Processo = EstruturaNFe.NFETiposProcessosEmissao.NFETipoProcessosEmissaoAplicContrib
            End Select
            .DV = 0
            .FinalidadeNF = EstruturaNFe.NFETiposFinalidades.NFETipoFinalidadesNormal
            .IndicaConsumidor = EstruturaNFe.NFeTiposConsumidores.ConsumidorFinal
            .IndicaPresenca = EstruturaNFe.NFePresencasConsumidores.NaoSeAplica
            ' TipoNF was set to 1 a few lines above, so this always yields False.
            .TipoEntrada = (.TipoNF = 0)
        End With

        '********************************************
        ' Carrega os dados do EMPRESA
        '********************************************
        Sections = New String() {lfen, ltfp, lfni, lfem}
        With NotaFiscal.Emitente
            ' Regime codes 1 and 2 mark the issuer as Simples, and any other code, for example 3,
            ' marks it Normal. EmitenteNoSimples then mirrors that choice.
            Dim CodigoRegime As Integer = CInt(Numeros.Val(LeCampoXML(.Const.ioIDEmpresaNoSimples, Sections, String.Empty, False, False)))
            NotaFiscal.EmpresaNoSimples = If(CodigoRegime = 1 OrElse CodigoRegime = 2, EstruturaNFe.NFeSituacaoTributEmit.NFeSibTribEmitSimples, EstruturaNFe.NFeSituacaoTributEmit.NFeSibTribEmitNormal)
            .EmitenteNoSimples = (NotaFiscal.EmpresaNoSimples = EstruturaNFe.NFeSituacaoTributEmit.NFeSibTribEmitSimples)
            .EmitenteNoSimplesFaturamentoExcedido = False
            .DOC1 = Formatacao.So_Numeros(LeCampoXML(.Const.ioIDCNPJ, Sections, String.Empty, False, False), False)
            ' Decided only by digit count. Up to 11 digits counts as a person, an empty value
            ' included, while a 14-digit company number gives False.
            .TipoPF = (Len(.DOC1) <= 11)
            ' Raised before the rest of the issuer fields are read, passing the cleaned document
            ' and the Codigo field to any handler.
            RaiseEvent ProcurarTerceiro(.DOC1, .Codigo)
            .Nome = Trim(LeCampoXML(.Const.ioIDNome, Sections, String.Empty, False, False))
            .IE = Trim(LeCampoXML(.Const.ioIDInscEstadual, Sections, String.Empty, False, False))
            .IE_ST = String.Empty
            .CNAE = String.Empty
            .IM = Formatacao.So_Numeros(LeCampoXML(.Const.ioIDInscMunicipal, Sections, String.Empty, False, False), False)
            .Email = Trim(LeCampoXML(.Const.ioIDEmail, Sections, String.Empty, False, False))
            .Endereco.Fone = Trim(LeCampoXML(.Const.ioIDFone, Sections, String.Empty, False, False))
            ' Sections gains the extra address subsection here, so every address field below is
            ' read one level deeper than the contact fields above.
            Sections = New String() {lfen, ltfp, lfni, lfem, ieem}
            .Endereco.Rua = Trim(LeCampoXML(.Const.ioIDRua, Sections, String.Empty, False, False))
            .Endereco.Numero = Trim(LeCampoXML(.Const.ioIDRuaNumero, Sections, String.Empty, False, False))
            .Endereco.Complemento = Trim(LeCampoXML(.Const.ioIDRuaComplemento, Sections, String.Empty, False, False))
            .Endereco.Bairro = Trim(LeCampoXML(.Const.ioIDRuaBairro, Sections, String.Empty, False, False))
            .Endereco.CidadeIBGE = CInt(Numeros.Val(Formatacao.So_Numeros(LeCampoXML(.Const.ioIDRuaCidadeIBGE, Sections, String.Empty, False, False), False)))
            .Endereco.Cidade = Trim(LeCampoXML(.Const.ioIDRuaCidade, Sections, String.Empty, False, False))
            .Endereco.UF = UCase(Trim(LeCampoXML(.Const.ioIDRuaUF, Sections, String.Empty, False, False)))
            .Endereco.Pais = Trim(LeCampoXML(.Const.ioIDRuaPais, Sections, String.Empty, False, False))
            .Endereco.PaisBACEN = CInt(Numeros.Val(Formatacao.So_Numeros(LeCampoXML(.Const.ioIDRuaPaisBACEN, Sections, String.Empty, False, False), False)))
            .Endereco.CEP = Formatacao.So_Numeros(LeCampoXML(.Const.ioIDRuaCEP, Sections, String.Empty, False, False), False)
        End With

        '************************************************
        ' Carrega os dados do TERCEIRO
        '************************************************
        Sections = New String() {lfen, ltfp, lfni, ltec}
        With NotaFiscal.Terceiro
            ' The company number is tried first with TipoPF False. When it yields no digits, the
            ' personal number is read and TipoPF becomes True, so a counterpart with neither ends
            ' with an empty DOC1 and TipoPF True.
            .DOC1 = Formatacao.So_Numeros(LeCampoXML(.Const.ioIDCNPJ, Sections, String.Empty, False, False), False) : .TipoPF = False
            If .DOC1 = String.Empty Then
                .DOC1 = Formatacao.So_Numeros(LeCampoXML(.Const.ioIDCPF, Sections, String.Empty, False, False), False) : .TipoPF = True
            End If
            RaiseEvent ProcurarTerceiro(.DOC1, .Codigo)
            .Nome = Trim(LeCampoXML(.Const.ioIDNome, Sections, String.Empty, False, False))
            .Email = Trim(LeCampoXML(.Const.ioIDEmail, Sections, String.Empty, False, False))
            .IE = LeCampoXML(.Const.ioIDInscEstadual, Sections, String.Empty, False, False)
            ' Only the exact, case-sensitive text ISENTO is kept as written. Every other value
            ' goes through So_Numeros.
            If .IE <> "ISENTO" Then .IE = Formatacao.So_Numeros(.IE, False)
            .IM = Formatacao.So_Numeros(LeCampoXML(.Const.ioIDInscMunicipal, Sections, String.Empty, False, False), False)
            ' A second municipal registration field is used only when the first yields nothing.
            If .IM = String.Empty Then .IM = Formatacao.So_Numeros(LeCampoXML(.Const.ioIDInscMunicipal1, Sections, String.Empty, False, False), False)
            .Endereco.Fone = Trim(LeCampoXML(.Const.ioIDFone, Sections, String.Empty, False, False))
            Sections = New String() {lfen, ltfp, lfni, ltec, iete}
            .Endereco.Rua = Trim(LeCampoXML(.Const.ioIDRua, Sections, String.Empty, False, False))
            .Endereco.Numero = Trim(LeCampoXML(.Const.ioIDRuaNumero, Sections, String.Empty, False, False))
            .Endereco.Complemento = Trim(LeCampoXML(.Const.ioIDRuaComplemento, Sections, String.Empty, False, False))
            .Endereco.Bairro = Trim(LeCampoXML(.Const.ioIDRuaBairro, Sections, String.Empty, False, False))
            .Endereco.CidadeIBGE = CInt(Numeros.Val(Formatacao.So_Numeros(LeCampoXML(.Const.ioIDRuaCidadeIBGE, Sections, String.Empty, False, False), False)))
            .Endereco.Cidade = Trim(LeCampoXML(.Const.ioIDRuaCidade, Sections, String.Empty, False, False))
            .Endereco.UF = UCase(Trim(LeCampoXML(.Const.ioIDRuaUF, Sections, String.Empty, False, False)))
            .Endereco.Pais = Trim(LeCampoXML(.Const.ioIDRuaPais, Sections, String.Empty, False, False))
            .Endereco.PaisBACEN = CInt(Numeros.Val(Formatacao.So_Numeros(LeCampoXML(.Const.ioIDRuaPaisBACEN, Sections, String.Empty, False, False), False)))
            .Endereco.CEP = Formatacao.So_Numeros(LeCampoXML(.Const.ioIDRuaCEP, Sections, String.Empty, False, False), False)
        End With

        '********************************************
        ' Carrega os dados dos PRODUTOS
        '********************************************
        Sections = New String() {lfen, ltfp, lfni}
        ' LeServicosNFSe returns the item list and sets TotalProdutos through its second argument.
        NotaFiscal.ListaProdutos = Me.LeServicosNFSe(Sections, NotaFiscal.TotalProdutos)
        ' The CFOP is derived only when nothing filled it. Different country codes, or an issuer
        ' UF of EX, give 7.949, a different UF gives 6.949, and otherwise 5.949. A counterpart
        ' with no country read has 0, which differs from a nonzero issuer code and leads to 7.949.
        ' Both UFs were already trimmed and upper-cased when read.
        If NotaFiscal.Cabecalho.CFOP = String.Empty Then
            If NotaFiscal.Emitente.Endereco.PaisBACEN <> NotaFiscal.Terceiro.Endereco.PaisBACEN OrElse UCase(Trim(NotaFiscal.Emitente.Endereco.UF)) = "EX" Then
                NotaFiscal.Cabecalho.CFOP = "7.949"
            ElseIf NotaFiscal.Emitente.Endereco.UF <> NotaFiscal.Terceiro.Endereco.UF Then
                NotaFiscal.Cabecalho.CFOP = "6.949"
            Else
                NotaFiscal.Cabecalho.CFOP = "5.949"
            End If
        End If
        '********************************************
        ' Carrega os dados da TRANSPORTADOR
        '********************************************
        Sections = New String() {lfen, ltfp, lfni, lftr}
        With NotaFiscal.Transp
            .Nome = Trim(LeCampoXML(.Const.ioIDNome, Sections, String.Empty, False, False))
            .DOC1 = Formatacao.So_Numeros(LeCampoXML(.Const.ioIDCNPJ, Sections, String.Empty, False, False), False)
            ' Same length rule as the issuer: 11 digits or fewer, or none, counts as a person.
            .TipoPF = (Len(.DOC1) <= 11)
            .IE = Trim(LeCampoXML(.Const.ioIDInscEstadual, Sections, String.Empty, False, False))
            .Placa = UCase(Trim(LeCampoXML(.Const.ioIDPlacaCarro, Sections, String.Empty, False, False)))
            .PlacaUF = String.Empty
            .CodigoANTT = "2112"
            .Endereco = Trim(LeCampoXML(.Const.ioIDRuaBairro, Sections, String.Empty, False, False))
            .Cidade = Trim(LeCampoXML(.Const.ioIDRuaCidade, Sections, String.Empty, False, False))
            .UF = Trim(LeCampoXML(.Const.ioIDRuaUF, Sections, String.Empty, False, False))
            .TipoFrete = CInt(Numeros.Val(LeCampoXML(.Const.ioIDTipoFrete, Sections, String.Empty, False, False)))
            ' Raised after all carrier fields are read, so a handler receives both the document
            ' and the name.
            RaiseEvent ProcurarTransp(.DOC1, .Nome, .Codigo)
        End With

        '********************************************
        ' Carrega os dados dos TOTAIS
        '********************************************
        Sections = New String() {lfen, ltfp, lfni, ltot}
        With NotaFiscal.Totais
            ' Product and ICMS values stay at zero because the service amounts go into the ISSQN
            ' group further down.
            .ICMS.ValorProdutos = 0.0#
            .ValorTotalProdutos = 0.0#
            .Desconto = Numeros.ValEx(LeCampoXML(.Const.ioIDDesconto, Sections, String.Empty, False, False), Numeros.TiposNumerosValEx.Padrao)

            .ValorTotalNF = Numeros.ValEx(LeCampoXML(.Const.ioIDValorTotal, Sections, String.Empty, False, False), Numeros.TiposNumerosValEx.Padrao)
            ' The retained taxes sit in a subsection of the totals, so the path is extended before
            ' they are read.
            Sections = New String() {lfen, ltfp, lfni, ltot, lfre}

            .Retidos.ValorRetIR = Numeros.ValEx(LeCampoXML(.Const.ioIDValorIR, Sections, String.Empty, False, False), Numeros.TiposNumerosValEx.Padrao)
            .Retidos.ValorRetPIS = Numeros.ValEx(LeCampoXML(.Const.ioIDValorPIS, Sections, String.Empty, False, False), Numeros.TiposNumerosValEx.Padrao)
            .Retidos.ValorRetCOFINS = Numeros.ValEx(LeCampoXML(.Const.ioIDValorCOFINS, Sections, String.Empty, False, False), Numeros.TiposNumerosValEx.Padrao)
            .Retidos.ValorRetCSLL = Numeros.ValEx(LeCampoXML(.Const.ioIDValorCSLL, Sections, String.Empty, False, False), Numeros.TiposNumerosValEx.Padrao)
            .Retidos.ValorRetINSS = Numeros.ValEx(LeCampoXML(.Const.ioIDValorINSS, Sections, String.Empty, False, False), Numeros.TiposNumerosValEx.Padrao)
            ' The path is swapped to the ISSQN subsection. The retention subsection is no longer
            ' part of it.
            Sections = New String() {lfen, ltfp, lfni, ltot, lfiq}
            .ISSQN.ValorServicos = Numeros.ValEx(LeCampoXML(.Const.ioIDValorServicos, Sections, String.Empty, False, False), Numeros.TiposNumerosValEx.Padrao)
            .ISSQN.ValorBaseISSQN = Numeros.ValEx(LeCampoXML(.Const.ioIDValorBaseISSQN, Sections, String.Empty, False, False), Numeros.TiposNumerosValEx.Padrao)
            .ISSQN.ValorISSQN = Numeros.ValEx(LeCampoXML(.Const.ioIDValorISSQN, Sections, String.Empty, False, False), Numeros.TiposNumerosValEx.Padrao)
            .ISSQN.ValorBaseISSQN_ST = Numeros.ValEx(LeCampoXML(.Const.ioIDValorBaseISSQN_ST, Sections, String.Empty, False, False), Numeros.TiposNumerosValEx.Padrao)
            .ISSQN.ValorISSQN_ST = Numeros.ValEx(LeCampoXML(.Const.ioIDValorISSQN_ST, Sections, String.Empty, False, False), Numeros.TiposNumerosValEx.Padrao)
            ' These groups have no source in this layout and are written as zero, so whatever
            ' NotaFiscal held in them before is overwritten.
            .ICMS.ValorBase = 0.0#
            .ICMS.ValorICMS = 0.0#
            .ICMS.ValorBaseST = 0.0#
            .ICMS.ValorICMSST = 0.0#
            .ICMS.ValorBaseST_RetAnt = 0.0#
            .ICMS.ValorICMSST_RetAnt = 0.0#
            .IPI.ValorIPI = 0.0#
            .ValorPIS = 0.0#
            .ValorCOFINS = 0.0#
            .Frete = 0.0#
            .Seguro = 0.0#
            .OutrasDespesas = 0.0#

            .ImpostosAprox.ValorImpostosAprox = 0.0#
        End With

        '********************************************
        ' Carrega as parcelas, e duplicatas
        '********************************************
        Sections = New String() {lfen, ltfp, lfni, ltot}
        With NotaFiscal.Cobranca
            ' The invoice total is read from the totals section, not from the duplicates section
            ' used just after.
            NotaFiscal.Cobranca.Fatura.ValorTotal = Numeros.ValEx(LeCampoXML(.Fatura.Const.ioIDValorTotal, Sections, String.Empty, False, False), Numeros.TiposNumerosValEx.Padrao)
            .Fatura.Fatura = String.Empty
            Sections = New String() {lfen, ltfp, lfni, ldup}
            ' DataEmissao is passed so each duplicate due on the issue date can be flagged as paid
            ' at sight.
            .Duplicatas = Me.LeXMLDuplicatas(Sections, .TotalDuplicatas, NotaFiscal.Cabecalho.DataEmissao)
        End With

        '********************************************
        ' Carrega os dados EXTRAS
        '********************************************
        Sections = New String() {lfen, ltfp, lfni}
        With NotaFiscal.Cabecalho
            .Info.Obs = Trim(LeCampoXML(.Info.Const.ioIDInfoComplemenar, Sections, String.Empty, True, True))
            .Info.ObsFisco = String.Empty

            ' The city code is read from the note's root sections, not from either party's
            ' address.
            .CodigoCidade = CInt(Numeros.Val(LeCampoXML(.Const.ioIDRuaCidadeIBGE, Sections, String.Empty, False, False)))
            With .Info
                ' The protocol sits under a different path from everything else, so Sections is
                ' rebuilt with only two entries.
                Sections = New String() {lfen, lpfp}
                .Protocolo = Formatacao.So_Numeros(LeCampoXML(.Const.ioIDNumeroProtocolo, Sections, String.Empty, False, False), False)

                ' Fallback when no protocol digits were found. If the field under those two named
                ' sections reads 100, the status text is read. Its "Status :<NumeroNF> Autorizado"
                ' part is removed ignoring case, so with NumeroNF 57 the text "Status :57
                ' Autorizado 1234" leaves "1234". That is stored only if it is numeric.
                If .Protocolo Is Nothing OrElse .Protocolo.Equals(String.Empty) Then
                    If CInt(Numeros.Val(LeCampoXML(.Const.ioID, New String() {"Demonstrativos de Desconto", "de Todos os Produtos"}, String.Empty, True, False))) = 100 Then
                        T = LeCampoXML(.Const.ioID, New String() {"Demonstrativos de Desconto", "de Todos os Produtos", NumeroDoProdutoNaNF}, String.Empty, True, False)
                        T = Trim(Replace(T, "Status :" & NotaFiscal.Cabecalho.NumeroNF & " Autorizado", String.Empty, 1, -1, CompareMethod.Text))
                        If Numeros.IsNumeric(T) Then .Protocolo = Formatacao.So_Numeros(T, False)
                    End If
                Else
                    ' With a protocol present, the field is read again upper-cased so its date and
                    ' time part can be split.
                    T = Trim(LeCampoXML(.Const.ioIDNumeroProtocolo, Sections, String.Empty, True, False)).ToUpper
                    ' When S32 is absent but S33 occurs, S33 is turned into S32 so the Split below
                    ' has one separator to work with.
                    If Not T.Contains(S32) AndAlso T.Contains(S33) Then
                        T = Replace(T, S33, S32, 1, -1)
                    End If
                    Dim Sp() As String = Split(T, S32)
                    ' Forces exactly two elements. Without a separator Sp(1) is Nothing, and Trim
                    ' turns that into an empty time. Any parts past the second are dropped.
                    ReDim Preserve Sp(1)
                    ' Stored as the date with "/" changed to "-", then S32, then the trimmed time.
                    .DataProtocolo = Formatacao.CDataBrasil(Sp(0), False, "13/9/2005").Replace("/"c, "-"c) & S32 & Trim(Sp(1))
                End If
            End With
        End With
        Return True
    End Function
    ''' <summary>
    ''' Returns the duplicates found and sets Qtde to their count. The result is Nothing with Qtde 0
    ''' when the path is missing, the node has no children, or no duplicate has a non-blank number.
    ''' </summary>
    Private Function LeXMLDuplicatas(ByRef Secao() As String, _
                                     ByRef Qtde As Short, _
                                     ByVal DataEmissao As Date) As EstruturaNFe.NFeDadosDuplicata()
        Dim X As XmlNode, Y As XmlNode, I As Integer, S() As EstruturaNFe.NFeDadosDuplicata, J As Short, T As String

        Qtde = 0

        ' True when the first section name is "Dados de Faturamento". The Try turns a missing
        ' array or a Nothing first entry into False instead of an exception.
        Dim SeparadoPelaPasta As Boolean = False

        Try
            If Secao.Length > 0 Then
                SeparadoPelaPasta = Secao(0).Equals("Dados de Faturamento")
            End If
        Catch
            SeparadoPelaPasta = False
        End Try

        ' Acha a secao das notas/parcelas/duplicatas
        X = NodeXML
        ' Descends one node per section name, each search starting from the previous match.
        ' Entries equal to "Dados de Faturamento" are skipped, and any step that finds nothing
        ' ends the method with Nothing.
        For I = 0 To UBound(Secao)
            If Not Secao(I).Equals("Dados de Faturamento") Then
                X = FuncoesNFe.RetornaNodeXML(X, Secao(I), String.Empty, SeparadoPelaPasta, False)
                If X Is Nothing Then Return Nothing
            End If
        Next I
        If X.ChildNodes Is Nothing Then Return Nothing

        ' Child names are compared trimmed and lower-cased, so "Duplicata" and "duplicata " both
        ' match.
        J = 0 : T = "duplicata"
        For Each Y In X.ChildNodes
            If LCase(Trim(Y.Name)) = T Then
                ' X is reused as scratch here. For Each evaluated X.ChildNodes once, so
                ' reassigning X does not change what the loop walks.
                X = FuncoesNFe.RetornaNodeXML(Y, "nDup", String.Empty, False, False)
                If X IsNot Nothing Then
                    ' A duplicate is kept only when its number is non-blank. The array grows by
                    ' one with ReDim Preserve for each kept entry, and J stays equal to its
                    ' length.
                    If Trim(X.InnerText) <> String.Empty Then
                        ReDim Preserve S(J)
                        S(J).Duplicata = Trim(X.InnerText) : X = Nothing
                        X = FuncoesNFe.RetornaNodeXML(Y, "dVenc", String.Empty, False, False)
                        If X IsNot Nothing Then S(J).Vcto = FuncoesNFe.ProcessaDataXML(Trim(X.InnerText)) : X = Nothing
                        S(J).ContraApresentacao = False
                        ' Exact Date equality, time included. A due date one day after DataEmissao
                        ' gives AVista False.
                        If S(J).Vcto = DataEmissao Then
                            S(J).AVista = True
                        Else
                            S(J).AVista = False
                        End If
                        X = FuncoesNFe.RetornaNodeXML(Y, "vDup", String.Empty, False, False)
                        If X IsNot Nothing Then S(J).Valor = Numeros.ValEx(Trim(X.InnerText), Numeros.TiposNumerosValEx.Padrao) : X = Nothing
                        J += 1
                    End If
                End If
            End If
        Next
        ' Qtde matches the number of elements in S, and both stay at 0 and Nothing when no node
        ' qualified.
        Qtde = J : Return S
    End Function
End Class
End Namespace
