' Builds the XML text of Brazilian electronic fiscal documents from in-memory structures, and
' declares those structures and their enums. GerarXmlNFe walks one NFeNotaFiscal section by
' section: ide, emit, dest, autXML, one det per item with its tax groups, then total, transp,
' cobr, pag and infAdic. Each section is appended to a single StringBuilder. GeraXmlNFSe writes a
' separate RPS layout from the same structure, reading the service and ISSQN fields instead. Both
' copy totals and tax amounts verbatim without recomputing them, write to the caller's
' Cabecalho.Processo through the ByRef argument, and return String.Empty when either ValidaNFe
' check fails. The nested structures mostly hold data; the few methods on them, such as
' DevolucaoSimplesComIPI and ValorTroco, are called by the builder while it runs.
Imports System.Text
Imports NORRARA.Formatacao
Imports NORRARA.Numeros
Imports System.Security

Namespace Quadatro.Recursos.Faturamento.NFE.Util

  <SecuritySafeCritical()>
  Partial Public NotInheritable Class EstruturaNFe
    ''' <summary>
    ''' Produces the NF-e or NFC-e XML for vNFe by string concatenation. Values are inserted as
    ''' given, apart from those passed through RemoveAcentos, Trim, UCase or the number and date
    ''' formatters, so keys, totals and tax values must already be filled in by the caller. Element
    ''' order in the output is exactly the order of the Append calls. sVersaoAplicativo becomes
    ''' verProc. The result is either the whole document or String.Empty; in the empty case
    ''' sErrosRetorno holds whatever the validators wrote into it.
    ''' </summary>
    Public Shared Function GerarXmlNFe(ByRef vNFe As EstruturaNFe.NFeNotaFiscal, Optional ByRef sErrosRetorno As String = "", Optional sVersaoAplicativo As String = "RUFUS-QUADATRO") As String
      Dim sXMLNFe As New StringBuilder
      ' Scratch string reused for several purposes: loop variable over AutXml, the per-item
      ' infAdProd text, the transport and volume texts, the UF looked up for the fatura, and
      ' finally the finished document that is validated and returned.
      Dim sTmp As String = String.Empty
      ' Loop variable for the referenced documents in Cabecalho.NFsReferenciadas.
      Dim NFe As EstruturaNFe.NFeRefer
      ' rTotal holds intermediate ICMS amounts inside the CST 51 and 60 branches. rTotal1 holds
      ' the numeric PIS or COFINS CST that selects which group is written.
      Dim rTotal As Double, rTotal1 As Double
      ' Deferred ICMS amount computed in the CST 51 branch.
      Dim ValTmp As Double
      ' Reduction percentage for the effective-base group in CST 60 and CSOSN 500, forced to zero
      ' when it falls outside the open range 0 to 100.
      Dim PercVal As Double
      Dim sCST As String
      ' Loop variable for the NFC-e payment list in Cabecalho.FormasPgto.
      Dim NFCeFormPgto As EstruturaNFe.NFCeFormasPgto

      ' -1 means no duplicate is flagged ContraApresentacao. The cobr loop overwrites it with the
      ' index of each flagged duplicate, so the last flagged one wins. infAdic writes an obsCont
      ' only when the value is 0 or more.
      Dim nDuplicatas_ContraApresentacao As Integer = -1

      ' No <NFe> opening tag is appended anywhere in this method, yet </NFe> is appended before
      ' validation. Whatever precedes infNFe therefore comes only from the text returned by
      ' ToCabecalho and ToId.
      sXMLNFe.Append(ToCabecalho)
      sXMLNFe.Append(ToId)

      ' The layout version is fixed at 3.10, and the Id attribute is ChaveNFe exactly as stored.
      ' Nothing in this method builds or checks the key.
      sXMLNFe.Append("<infNFe versao=""3.10"" Id=""" & vNFe.Cabecalho.Info.ChaveNFe & """>")

      sXMLNFe.Append("<ide>")
      sXMLNFe.Append("<cUF>" & CStr(vNFe.Cabecalho.CodigoUF) & "</cUF>")
      ' CodigoNF is converted to text and passed to ImpZeros with width 8.
      sXMLNFe.Append("<cNF>" & ImpZeros(CStr(vNFe.Cabecalho.CodigoNF), 8, False, True, False) & "</cNF>")
      ' The operation nature comes from the CFOP description after RemoveAcentos, not from the
      ' CFOP code itself.
      sXMLNFe.Append("<natOp>" & RemoveAcentos(vNFe.Cabecalho.DescricaoCFOP, False, False, False, False) & "</natOp>")
      sXMLNFe.Append("<mod>" & CStr(vNFe.Cabecalho.ModeloNF) & "</mod>")
      ' The series is trimmed and uppercased here. refNF may later reuse SerieNF untrimmed as its
      ' fallback.
      sXMLNFe.Append("<serie>" & UCase(Trim(vNFe.Cabecalho.SerieNF)) & "</serie>")
      sXMLNFe.Append("<nNF>" & CStr(vNFe.Cabecalho.NumeroNF) & "</nNF>")
      ' dhEmi joins DataEmissao and the separate HoraEmissao string through Formata_DataHoraUTC.
      ' dhSaiEnt and dhCont are built the same way from their own date and hour pairs.
      sXMLNFe.Append("<dhEmi>" & Formata_DataHoraUTC(vNFe.Cabecalho.DataEmissao, vNFe.Cabecalho.HoraEmissao) & "</dhEmi>")
      ' dhSaiEnt is written only when EmbarqueData is later than the floor date literal, which is
      ' also used by NFeReferCTe.Limpar. A default DateTime never passes this test, so leaving the
      ' field unset drops the tag.
      If vNFe.Cabecalho.EmbarqueData > #1/1/1753# Then
        sXMLNFe.Append("<dhSaiEnt>" & Formata_DataHoraUTC(vNFe.Cabecalho.EmbarqueData, vNFe.Cabecalho.EmbarqueHora) & "</dhSaiEnt>")
      End If
      ' tpNF is 0 for an entry note and 1 for anything else.
      sXMLNFe.Append("<tpNF>" & CStr(If(vNFe.Cabecalho.TipoEntrada, 0, 1)) & "</tpNF>")
      ' Destination indicator, traced from the two addresses. Different PaisBACEN values give 3
      ' whatever the UFs are. The same country with UF "SP" against "MG" gives 2. The same country
      ' and the same UF keep the default 1.
      Dim idDest As Integer = 1
      ' Compares the Terceiro address even for an NFC-e whose dest group is later left out, so
      ' that address still decides idDest.
      If vNFe.Emitente.Endereco.PaisBACEN <> vNFe.Terceiro.Endereco.PaisBACEN Then
        idDest = 3
      ElseIf vNFe.Emitente.Endereco.UF <> vNFe.Terceiro.Endereco.UF Then
        idDest = 2
      End If
      sXMLNFe.Append("<idDest>" & CStr(idDest) & "</idDest>") ' Identificador de local de destino da operação: 1 – Operação interna 2 – Operação interestadual 3 – Operação com exterior
      ' cMunFG comes from Cabecalho.CodigoCidade, not from the emitter's address CidadeIBGE.
      sXMLNFe.Append("<cMunFG>" & CStr(vNFe.Cabecalho.CodigoCidade) & "</cMunFG>")
      ' tpImp is clamped to the range Retrato (1) to NFCe (4). For example, SemDANFE (0) and
      ' NFCeMensagemEletronica (5) both become 1, while Simplificado (3) passes through unchanged.
      sXMLNFe.Append("<tpImp>" & CStr(If(vNFe.Cabecalho.TipoImpressao < EstruturaNFe.NFeTiposImpressao.NFeTipoImpressaoRetrato OrElse vNFe.Cabecalho.TipoImpressao > EstruturaNFe.NFeTiposImpressao.NFeTipoImpressaoNFCe, EstruturaNFe.NFeTiposImpressao.NFeTipoImpressaoRetrato, vNFe.Cabecalho.TipoImpressao)) & "</tpImp>")
      ' tpEmis, cDV, tpAmb, finNFe, indFinal and indPres are the numeric values of their fields.
      ' For example, FinalidadeNF Devolucao writes 4 and TipoAmbiente Homologacao writes 2.
      sXMLNFe.Append("<tpEmis>" & CStr(vNFe.Cabecalho.TipoEmissao) & "</tpEmis>")
      sXMLNFe.Append("<cDV>" & CStr(vNFe.Cabecalho.DV) & "</cDV>")
      sXMLNFe.Append("<tpAmb>" & CStr(vNFe.Cabecalho.TipoAmbiente) & "</tpAmb>")
      sXMLNFe.Append("<finNFe>" & CStr(vNFe.Cabecalho.FinalidadeNF) & "</finNFe>")
      sXMLNFe.Append("<indFinal>" & CStr(vNFe.Cabecalho.IndicaConsumidor) & "</indFinal>")
      sXMLNFe.Append("<indPres>" & CStr(vNFe.Cabecalho.IndicaPresenca) & "</indPres>")
      ' vNFe is ByRef, so this assignment also changes the caller's structure, and Processo comes
      ' back as AplicContrib (0) after every call.
      vNFe.Cabecalho.Processo = EstruturaNFe.NFETiposProcessosEmissao.NFETipoProcessosEmissaoAplicContrib ' Evita que erro de inconsistência de versões antigas que afetaria empresa já existente continue incorreto criando problemas ao cliente. Não faz sentido usar outra opção em 2023
      sXMLNFe.Append("<procEmi>" & CStr(vNFe.Cabecalho.Processo) & "</procEmi>")
      ' verProc is inserted exactly as passed, defaulting to the literal in the signature.
      sXMLNFe.Append("<verProc>" & sVersaoAplicativo & "</verProc>")
      ' Any emission type other than Normal (1), for example ContingenciaSVC_AN (6), writes dhCont
      ' and xJust from Cabecalho.Contingencia. Motivo goes in without RemoveAcentos or trimming.
      If vNFe.Cabecalho.TipoEmissao <> EstruturaNFe.NFeTiposEmissao.NFeTipoEmissaoNormal Then
        sXMLNFe.Append("<dhCont>" & Formata_DataHoraUTC(vNFe.Cabecalho.Contingencia.Data, vNFe.Cabecalho.Contingencia.Hora) & "</dhCont>")
        sXMLNFe.Append("<xJust>" & vNFe.Cabecalho.Contingencia.Motivo & "</xJust>")
      End If
      ' The Nothing test guards the For Each; an empty array also skips the whole block, so no
      ' NFref is written.
      If (vNFe.Cabecalho.NFsReferenciadas IsNot Nothing) AndAlso (vNFe.Cabecalho.NFsReferenciadas.Count > 0) Then
        ' Each entry yields exactly one NFref. A non-empty Chave wins over every other field.
        ' Otherwise Numero and Tipo choose between RefNFP and refNF. An entry with no key and no
        ' positive Numero leaves an empty NFref element.
        For Each NFe In vNFe.Cabecalho.NFsReferenciadas
          sXMLNFe.Append("<NFref>")
          ' VB string operators treat Nothing as equal to String.Empty, so an unset Chave also
          ' takes the numeric path below.
          If NFe.Chave <> String.Empty Then
            ' Only TipoCTe goes to refCTe; TipoNFe, TipoNF, TipoNFP and TipoECF all become refNFe
            ' whenever a key is present.
            If NFe.Tipo = EstruturaNFe.NFeReferTipos.TipoCTe Then
              sXMLNFe.Append("<refCTe>" & NFe.Chave & "</refCTe>")
            Else
              sXMLNFe.Append("<refNFe>" & NFe.Chave & "</refNFe>")
            End If
          Else
            ' A producer-rural note needs both a positive Numero and Tipo TipoNFP. The
            ' non-short-circuit And evaluates two plain field reads, so evaluating both has no
            ' other effect.
            If NFe.Numero > 0 And NFe.Tipo = EstruturaNFe.NFeReferTipos.TipoNFP Then ' Nota fiscal de produtor rural
              sXMLNFe.Append("<RefNFP>")
              ' cUF is looked up from the referenced document's own UF through
              ' RetornaCodigoIBGEUF, not copied from this note's CodigoUF.
              sXMLNFe.Append("<cUF>" & CStr(RetornaCodigoIBGEUF(NFe.UF)) & "</cUF>")
              ' AAMM is the last two digits of the year from DataEm, followed by its month. Each
              ' part is passed through ImpZeros with width 2.
              sXMLNFe.Append("<AAMM>" & ImpZeros(Right(CStr(Year(NFe.DataEm)), 2), 2, False, True, False) & ImpZeros(CStr(Month(NFe.DataEm)), 2, False, True, False) & "</AAMM>")
              ' More than 11 characters selects CNPJ; anything up to 11 selects CPF. Len of
              ' Nothing is 0 in VB, so an unset Doc1 produces an empty CPF element.
              If Len(NFe.Doc1) > 11 Then
                sXMLNFe.Append("<CNPJ>" & NFe.Doc1 & "</CNPJ>")
              Else
                sXMLNFe.Append("<CPF>" & NFe.Doc1 & "</CPF>")
              End If
              ' A blank IE is sent as the literal ISENTO.
              sXMLNFe.Append("<IE>" & If(Trim(NFe.IE) = String.Empty, "ISENTO", NFe.IE) & "</IE>")
              ' The model of a producer note is always 04, whatever NFe.Modelo holds.
              sXMLNFe.Append("<mod>04</mod>")
              ' Val followed by CStr keeps only the leading numeric value. For example, "001"
              ' becomes "1", and a series starting with a letter becomes "0".
              sXMLNFe.Append("<serie>" & CStr(Val(NFe.Serie)) & "</serie>")
              sXMLNFe.Append("<nNF>" & CStr(NFe.Numero) & "</nNF>")
              sXMLNFe.Append("</RefNFP>")
            ElseIf NFe.Numero > 0 Then ' Nota fiscal modelo 1/1A e outros
              sXMLNFe.Append("<refNF>")

              sXMLNFe.Append("<cUF>" & CStr(RetornaCodigoIBGEUF(NFe.UF)) & "</cUF>")
              sXMLNFe.Append("<AAMM>" & ImpZeros(Right(CStr(Year(NFe.DataEm)), 2), 2, False, True, False) & ImpZeros(CStr(Month(NFe.DataEm)), 2, False, True, False) & "</AAMM>")
              ' This path always writes CNPJ, with no length check on Doc1.
              sXMLNFe.Append("<CNPJ>" & NFe.Doc1 & "</CNPJ>")
              ' A Nothing or blank Modelo falls back to "01"; otherwise the trimmed Modelo is
              ' used.
              sXMLNFe.Append("<mod>" & If(NFe.Modelo Is Nothing OrElse (NFe.Modelo.Trim.Length = 0), "01", NFe.Modelo.Trim) & "</mod>")
              ' A blank referenced series falls back to this note's own SerieNF; a non-blank one
              ' is used as stored, without trimming.
              sXMLNFe.Append("<serie>" & If(Trim(NFe.Serie) = String.Empty, vNFe.Cabecalho.SerieNF, NFe.Serie) & "</serie>")
              sXMLNFe.Append("<nNF>" & CStr(NFe.Numero) & "</nNF>")

              sXMLNFe.Append("</refNF>")
            End If
          End If

          sXMLNFe.Append("</NFref>")

        Next
      End If
      sXMLNFe.Append("</ide>")

      ' Emitente
      sXMLNFe.Append("<emit>")
      ' TipoPF selects whether the emitter document is tagged CPF or CNPJ; DOC1 is written as
      ' stored.
      If vNFe.Emitente.TipoPF Then
        sXMLNFe.Append("<CPF>" & vNFe.Emitente.DOC1 & "</CPF>")
      Else
        sXMLNFe.Append("<CNPJ>" & vNFe.Emitente.DOC1 & "</CNPJ>")
      End If
      sXMLNFe.Append("<xNome>" & RemoveAcentos(vNFe.Emitente.Nome, False, False, False, False) & "</xNome>")
      sXMLNFe.Append("<enderEmit>")
      sXMLNFe.Append("<xLgr>" & RemoveAcentos(vNFe.Emitente.Endereco.Rua, False, False, False, False) & "</xLgr>")
      ' Both branches produce the trimmed number, so an all-space Numero becomes an empty nro
      ' element rather than being left out.
      sXMLNFe.Append("<nro>" & If(Trim(vNFe.Emitente.Endereco.Numero) = String.Empty, "", Trim(vNFe.Emitente.Endereco.Numero)) & "</nro>")
      ' The complement is appended raw, without RemoveAcentos, unlike the street and district
      ' names.
      If Trim(vNFe.Emitente.Endereco.Complemento) <> String.Empty Then
        sXMLNFe.Append("<xCpl>" & vNFe.Emitente.Endereco.Complemento & "</xCpl>")
      End If
      ' A blank district is replaced by CENTRO before RemoveAcentos runs.
      sXMLNFe.Append("<xBairro>" & RemoveAcentos(If(Trim(vNFe.Emitente.Endereco.Bairro) = String.Empty, "CENTRO", vNFe.Emitente.Endereco.Bairro), False, False, False, False) & "</xBairro>")
      sXMLNFe.Append("<cMun>" & CStr(vNFe.Emitente.Endereco.CidadeIBGE) & "</cMun>")
      sXMLNFe.Append("<xMun>" & RemoveAcentos(vNFe.Emitente.Endereco.Cidade, False, False, False, False) & "</xMun>")
      sXMLNFe.Append("<UF>" & vNFe.Emitente.Endereco.UF & "</UF>")
      sXMLNFe.Append("<CEP>" & vNFe.Emitente.Endereco.CEP & "</CEP>")
      sXMLNFe.Append("<cPais>" & CStr(vNFe.Emitente.Endereco.PaisBACEN) & "</cPais>")
      sXMLNFe.Append("<xPais>" & RemoveAcentos(vNFe.Emitente.Endereco.Pais, False, False, False, False) & "</xPais>")
      ' The emitter phone is always written, even when empty; the dest phone is written only when
      ' filled.
      sXMLNFe.Append("<fone>" & vNFe.Emitente.Endereco.Fone & "</fone>")
      sXMLNFe.Append("</enderEmit>")
      ' A blank emitter IE becomes ISENTO; any other value is written untouched.
      If Trim(vNFe.Emitente.IE) = String.Empty Then
        sXMLNFe.Append("<IE>ISENTO</IE>")
      Else
        sXMLNFe.Append("<IE>" & vNFe.Emitente.IE & "</IE>")
      End If
      ' IEST is written only for a non-blank IE_ST, after So_Numeros.
      If Trim(vNFe.Emitente.IE_ST) <> String.Empty Then sXMLNFe.Append("<IEST>" & So_Numeros(vNFe.Emitente.IE_ST, False) & "</IEST>")
      ' CRT maps 0 to NFeSibTribEmitNormal (3); any other value is written as is. So Simples
      ' writes 1, SimplesExcedido writes 2, and a default-initialized field writes 3.
      sXMLNFe.Append("<CRT>" & CStr(If(vNFe.EmpresaNoSimples = 0, EstruturaNFe.NFeSituacaoTributEmit.NFeSibTribEmitNormal, vNFe.EmpresaNoSimples)) & "</CRT>")
      sXMLNFe.Append("</emit>")

      ' Terceiro
      If (vNFe.Cabecalho.TipoXmlNFe = TiposNFe.NFCe AndAlso Not (vNFe.Terceiro.DOC1 = String.Empty OrElse vNFe.Terceiro.DOC1 = ImpZeros("0", 11, False, True, False) OrElse vNFe.Terceiro.DOC1 = ImpZeros("0", 14, False, True, False))) OrElse (Not vNFe.Cabecalho.TipoXmlNFe = TiposNFe.NFCe) Then
        ' dest is always written for documents other than NFC-e. An NFC-e gets dest only when
        ' Terceiro.DOC1 is neither empty nor equal to ImpZeros of "0" at width 11 or 14, so a sale
        ' without an identified consumer has no dest group.
        sXMLNFe.Append("<dest>")
        ' idEstrangeiro replaces CPF/CNPJ in three cases. The first is an outgoing, non-import
        ' note to UF "EX", checked through UCase so "ex" also matches. The second is any import
        ' note.
        If Not vNFe.Cabecalho.TipoEntrada AndAlso Not vNFe.Cabecalho.NFImportacao AndAlso UCase(vNFe.Terceiro.Endereco.UF) = "EX" Then
          sXMLNFe.Append("<idEstrangeiro>" & vNFe.Terceiro.IdEstrangeiro & "</idEstrangeiro>")
        ElseIf vNFe.Cabecalho.NFImportacao Then
          sXMLNFe.Append("<idEstrangeiro>" & vNFe.Terceiro.IdEstrangeiro & "</idEstrangeiro>")
        ElseIf Trim(If(vNFe.Cabecalho.CFOP Is Nothing, String.Empty, vNFe.Cabecalho.CFOP)).StartsWith("7") AndAlso UCase(vNFe.Terceiro.Endereco.UF) = "EX" Then
          sXMLNFe.Append("<idEstrangeiro>" & vNFe.Terceiro.IdEstrangeiro & "</idEstrangeiro>")
        ElseIf vNFe.Terceiro.TipoPF Then
          sXMLNFe.Append("<CPF>" & vNFe.Terceiro.DOC1 & "</CPF>")
        Else
          sXMLNFe.Append("<CNPJ>" & vNFe.Terceiro.DOC1 & "</CNPJ>")
        End If
        ' True means the name is left out. That happens only for an NFC-e whose consumer name is
        ' empty or equals CONSUMIDOR FINAL in any letter case; for other documents it is always
        ' False.
        Dim bPreenchido As Boolean = vNFe.Cabecalho.TipoXmlNFe = TiposNFe.NFCe AndAlso (vNFe.Terceiro.Nome = String.Empty OrElse vNFe.Terceiro.Nome.Equals("CONSUMIDOR FINAL", StringComparison.InvariantCultureIgnoreCase))
        ' True means the address is left out. That happens only for an NFC-e whose street has 0 or
        ' 1 characters; Len treats Nothing as 0, so an unset street also omits enderDest.
        Dim bPreenchidoEnd As Boolean = vNFe.Cabecalho.TipoXmlNFe = TiposNFe.NFCe AndAlso Not (Len(vNFe.Terceiro.Endereco.Rua) > 1)

        ' xNome for the recipient is written without RemoveAcentos, unlike the emitter's name.
        If Not bPreenchido Then sXMLNFe.Append("<xNome>" & vNFe.Terceiro.Nome & "</xNome>")
        If Not bPreenchidoEnd Then
          sXMLNFe.Append("<enderDest>")
          sXMLNFe.Append("<xLgr>" & RemoveAcentos(vNFe.Terceiro.Endereco.Rua, False, False, False, False) & "</xLgr>")
          ' As with the emitter, the number is always trimmed, and an all-space value yields an
          ' empty nro.
          sXMLNFe.Append("<nro>" & If(Trim(vNFe.Terceiro.Endereco.Numero) = String.Empty, "", Trim(vNFe.Terceiro.Endereco.Numero)) & "</nro>")
          If Trim(vNFe.Terceiro.Endereco.Complemento) <> String.Empty Then
            sXMLNFe.Append("<xCpl>" & vNFe.Terceiro.Endereco.Complemento & "</xCpl>")
          End If
          ' A blank district becomes CENTRO, the same rule used for the emitter.
          sXMLNFe.Append("<xBairro>" & RemoveAcentos(If(Trim(vNFe.Terceiro.Endereco.Bairro) = String.Empty, "CENTRO", vNFe.Terceiro.Endereco.Bairro), False, False, False, False) & "</xBairro>")
          sXMLNFe.Append("<cMun>" & CStr(vNFe.Terceiro.Endereco.CidadeIBGE) & "</cMun>")
          sXMLNFe.Append("<xMun>" & RemoveAcentos(vNFe.Terceiro.Endereco.Cidade, False, False, False, False) & "</xMun>")
          sXMLNFe.Append("<UF>" & vNFe.Terceiro.Endereco.UF & "</UF>")
          sXMLNFe.Append("<CEP>" & vNFe.Terceiro.Endereco.CEP & "</CEP>")
          sXMLNFe.Append("<cPais>" & CStr(vNFe.Terceiro.Endereco.PaisBACEN) & "</cPais>")
          sXMLNFe.Append("<xPais>" & RemoveAcentos(vNFe.Terceiro.Endereco.Pais, False, False, False, False) & "</xPais>")
          ' The recipient phone is written only when non-blank.
          If Trim(vNFe.Terceiro.Endereco.Fone) <> String.Empty Then
            sXMLNFe.Append("<fone>" & vNFe.Terceiro.Endereco.Fone & "</fone>")
          End If
          sXMLNFe.Append("</enderDest>")
        End If
        ' A blank IE always gives indIEDest 9 with no IE element, whatever TipoIE says.
        If Trim(vNFe.Terceiro.IE) = String.Empty Then
          sXMLNFe.Append("<indIEDest>9</indIEDest>")
        Else
          ' NaoContribuinte also gives 9, but a real registration number is still written as IE.
          ' ISENTO and ISENTA, compared after Trim and UCase, are left out.
          If vNFe.Terceiro.TipoIE = EstruturaNFe.TiposIndIEDest.NaoContribuinte Then
            sXMLNFe.Append("<indIEDest>9</indIEDest>")
            If UCase(Trim(vNFe.Terceiro.IE)) <> "ISENTO" AndAlso UCase(Trim(vNFe.Terceiro.IE)) <> "ISENTA" Then
              sXMLNFe.Append("<IE>" & vNFe.Terceiro.IE & "</IE>")
            End If
          Else
            ' For Auto, Contribuinte or Isento, the indicator is 2 when the IE reads ISENTO or
            ' ISENTA, or when TipoIE is Isento, and 1 otherwise. For example, Auto with IE "123"
            ' writes 1 and then IE 123, while Auto with IE "isento" writes 2 and no IE.
            sXMLNFe.Append("<indIEDest>" & If(
                                    (UCase(vNFe.Terceiro.IE) = "ISENTO" OrElse UCase(vNFe.Terceiro.IE) = "ISENTA") OrElse (vNFe.Terceiro.TipoIE = EstruturaNFe.TiposIndIEDest.Isento),
                                    "2",
                                    "1"
                                    ) & "</indIEDest>")
            If UCase(Trim(vNFe.Terceiro.IE)) <> "ISENTO" AndAlso UCase(Trim(vNFe.Terceiro.IE)) <> "ISENTA" Then
              sXMLNFe.Append("<IE>" & vNFe.Terceiro.IE & "</IE>")
            End If
          End If
        End If
        ' Suframa, IM and Email are compared with String.Empty, which in VB also treats Nothing as
        ' empty, so unset fields are skipped.
        If vNFe.Terceiro.Suframa <> String.Empty Then
          sXMLNFe.Append("<ISUF>" & vNFe.Terceiro.Suframa & "</ISUF>")
        End If

        If vNFe.Terceiro.IM <> String.Empty Then
          sXMLNFe.Append("<IM>" & vNFe.Terceiro.IM & "</IM>")
        End If
        ' The recipient e-mail is lowercased; GeraXmlNFSe writes it unchanged.
        If vNFe.Terceiro.Email <> String.Empty Then sXMLNFe.Append("<email>" & LCase(vNFe.Terceiro.Email) & "</email>")
        sXMLNFe.Append("</dest>")
      End If

      ' All authorized documents go inside a single autXML wrapper, each one as its own CPF or
      ' CNPJ child.
      If (Not vNFe.AutXml Is Nothing) AndAlso (vNFe.AutXml.Count > 0) Then
        sXMLNFe.Append("<autXML>")
        For Each sTmp In vNFe.AutXml
          ' Entries of up to 11 characters go to CPF through ImpZeros with width 11; longer ones
          ' go to CNPJ with width 14. A Nothing entry would throw NullReferenceException on
          ' Length.
          If sTmp.Length <= 11 Then
            sXMLNFe.Append("<CPF>" & ImpZeros(sTmp, 11, False, True, False) & "</CPF>")
          Else
            sXMLNFe.Append("<CNPJ>" & ImpZeros(sTmp, 14, False, True, False) & "</CNPJ>")
          End If
        Next
        sXMLNFe.Append("</autXML>")
      End If

      ' Declared outside the loop because the duplicates loop in cobr reuses the same variable.
      Dim idDet As Integer = 0
      ' Runs TotalProdutos times over ListaProdutos. A count above the array length throws
      ' IndexOutOfRangeException, a smaller count leaves trailing items out, and 0 writes no det
      ' at all.
      For idDet = 0 To vNFe.TotalProdutos - 1
        ' nItem is 1-based, so idDet 0 is written as nItem "1".
        sXMLNFe.Append("<det nItem=" & Chr(34) & CStr(idDet + 1) & Chr(34) & ">")
        sXMLNFe.Append("<prod>")
        sXMLNFe.Append("<cProd>" & vNFe.ListaProdutos(idDet).Produto.Codigo & "</cProd>")
        ' A blank EAN produces empty cEAN and cEANTrib elements rather than leaving them out; the
        ' same EAN feeds both.
        If Trim(vNFe.ListaProdutos(idDet).Produto.EAN) = String.Empty Then
          sXMLNFe.Append("<cEAN></cEAN>")
        Else
          sXMLNFe.Append("<cEAN>" & vNFe.ListaProdutos(idDet).Produto.EAN & "</cEAN>")
        End If
        ' In the homologation environment with model 65, only the first item's description is
        ' replaced by the fixed no-fiscal-value text; the other items keep their own descriptions.
        If (vNFe.Cabecalho.TipoAmbiente = EstruturaNFe.NFETiposAmbientes.NFETipoAmbientesHomologacao) AndAlso (vNFe.Cabecalho.ModeloNF = 65) AndAlso (idDet = 0) Then
          sXMLNFe.Append("<xProd>NOTA FISCAL EMITIDA EM AMBIENTE DE HOMOLOGACAO - SEM VALOR FISCAL</xProd>")
        Else
          sXMLNFe.Append("<xProd>" & RemoveAcentos(vNFe.ListaProdutos(idDet).Produto.Descricao, False, False, False, False) & "</xProd>")
        End If
        ' NCM comes from Produto.CF exactly as stored.
        sXMLNFe.Append("<NCM>" & vNFe.ListaProdutos(idDet).Produto.CF & "</NCM>")
        ' CEST, indEscala, CNPJFab and cBenef are each written only when non-blank, in that order.
        If Trim(vNFe.ListaProdutos(idDet).Produto.CEST) <> String.Empty Then
          sXMLNFe.Append("<CEST>" & vNFe.ListaProdutos(idDet).Produto.CEST & "</CEST>")
        End If
        If Trim(vNFe.ListaProdutos(idDet).Produto.IndEscala) <> String.Empty Then
          sXMLNFe.Append("<indEscala>" & vNFe.ListaProdutos(idDet).Produto.IndEscala & "</indEscala>")
        End If
        If Trim(vNFe.ListaProdutos(idDet).Produto.CNPJFab) <> String.Empty Then
          sXMLNFe.Append("<CNPJFab>" & vNFe.ListaProdutos(idDet).Produto.CNPJFab & "</CNPJFab>")
        End If
        If Trim(vNFe.ListaProdutos(idDet).Produto.cBenef) <> String.Empty Then
          sXMLNFe.Append("<cBenef>" & vNFe.ListaProdutos(idDet).Produto.cBenef & "</cBenef>")
        End If
        ' The item CFOP comes from the product, not from Cabecalho.CFOP.
        sXMLNFe.Append("<CFOP>" & vNFe.ListaProdutos(idDet).Produto.CFOP & "</CFOP>")
        sXMLNFe.Append("<uCom>" & vNFe.ListaProdutos(idDet).Produto.Unidade & "</uCom>")
        ' Quantity and unit price use precision 4 in FormataDecXml, while vProd uses 2. vProd is
        ' the caller's ValorTotal, not quantity times price.
        sXMLNFe.Append("<qCom>" & FormataDecXml(vNFe.ListaProdutos(idDet).Produto.Quantidade, 4, False) & "</qCom>")
        sXMLNFe.Append("<vUnCom>" & FormataDecXml(vNFe.ListaProdutos(idDet).Produto.ValorUnitario, 4, False) & "</vUnCom>")
        sXMLNFe.Append("<vProd>" & FormataDecXml(vNFe.ListaProdutos(idDet).Produto.ValorTotal, 2, False) & "</vProd>")
        If Trim(vNFe.ListaProdutos(idDet).Produto.EAN) = String.Empty Then
          sXMLNFe.Append("<cEANTrib></cEANTrib>")
        Else
          sXMLNFe.Append("<cEANTrib>" & vNFe.ListaProdutos(idDet).Produto.EAN & "</cEANTrib>")
        End If
        ' With no taxable unit, the taxable unit, quantity and unit value repeat the commercial
        ' ones; otherwise the three Trib fields are used together.
        If String.IsNullOrWhiteSpace(vNFe.ListaProdutos(idDet).Produto.UnidadeTrib) Then
          sXMLNFe.Append("<uTrib>" & vNFe.ListaProdutos(idDet).Produto.Unidade & "</uTrib>")
          sXMLNFe.Append("<qTrib>" & FormataDecXml(vNFe.ListaProdutos(idDet).Produto.Quantidade, 4, False) & "</qTrib>")
          sXMLNFe.Append("<vUnTrib>" & FormataDecXml(vNFe.ListaProdutos(idDet).Produto.ValorUnitario, 4, False) & "</vUnTrib>")
        Else
          sXMLNFe.Append("<uTrib>" & vNFe.ListaProdutos(idDet).Produto.UnidadeTrib & "</uTrib>")
          sXMLNFe.Append("<qTrib>" & FormataDecXml(vNFe.ListaProdutos(idDet).Produto.QuantidadeTrib, 4, False) & "</qTrib>")
          sXMLNFe.Append("<vUnTrib>" & FormataDecXml(vNFe.ListaProdutos(idDet).Produto.ValorUnitarioTrib, 4, False) & "</vUnTrib>")
        End If

        ' Frete, Seguro, Desconto and Outras are each written only when greater than 0, so zero
        ' and negative values are both left out.
        If vNFe.ListaProdutos(idDet).Produto.ValorFrete > 0 Then sXMLNFe.Append("<vFrete>" & FormataDecXml(vNFe.ListaProdutos(idDet).Produto.ValorFrete, 2, False) & "</vFrete>")
        If vNFe.ListaProdutos(idDet).Produto.ValorSeguro > 0 Then sXMLNFe.Append("<vSeg>" & FormataDecXml(vNFe.ListaProdutos(idDet).Produto.ValorSeguro, 2, False) & "</vSeg>")
        If vNFe.ListaProdutos(idDet).Produto.ValorDesconto > 0 Then sXMLNFe.Append("<vDesc>" & FormataDecXml(vNFe.ListaProdutos(idDet).Produto.ValorDesconto, 2, False) & "</vDesc>")
        If vNFe.ListaProdutos(idDet).Produto.ValorOutrasDesp > 0 Then sXMLNFe.Append("<vOutro>" & FormataDecXml(vNFe.ListaProdutos(idDet).Produto.ValorOutrasDesp, 2, False) & "</vOutro>")

        ' indTot is 1 when SomaTotalProdutos is True and 0 otherwise.
        sXMLNFe.Append("<indTot>" & CStr(If(vNFe.ListaProdutos(idDet).Produto.SomaTotalProdutos, 1, 0)) & "</indTot>")

        ' On an import note every item gets its own DI, built from that item's Importacao, with
        ' exactly one adi inside.
        If (vNFe.Cabecalho.NFImportacao) Then
          sXMLNFe.Append("<DI>")
          sXMLNFe.Append("<nDI>" & vNFe.ListaProdutos(idDet).Importacao.NumeroDI & "</nDI>")
          ' dDI and dDesemb use Formata_Data in American format, with the slashes replaced by
          ' hyphens.
          sXMLNFe.Append("<dDI>" & Formata_Data(vNFe.ListaProdutos(idDet).Importacao.DataDI, FormatoDatas.FormatoAmericano).Replace("/"c, "-"c) & "</dDI>")
          ' The customs clearance city goes through Tira_Simbolos and then Tira_Acentos; its UF is
          ' trimmed and uppercased.
          sXMLNFe.Append("<xLocDesemb>" & Tira_Acentos(Tira_Simbolos(vNFe.ListaProdutos(idDet).Importacao.CidadeDesembaracoAduaneiro, False, False, True, String.Empty, False, False, True, False)) & "</xLocDesemb>")
          sXMLNFe.Append("<UFDesemb>" & UCase(Trim(vNFe.ListaProdutos(idDet).Importacao.UFDesembaracoAduaneiro)) & "</UFDesemb>")
          sXMLNFe.Append("<dDesemb>" & Formata_Data(vNFe.ListaProdutos(idDet).Importacao.DataDesembaracoAduaneiro, FormatoDatas.FormatoAmericano).Replace("/"c, "-"c) & "</dDesemb>")
          sXMLNFe.Append("<tpViaTransp>" & CStr(vNFe.ListaProdutos(idDet).Importacao.TipoTransp) & "</tpViaTransp>")
          ' vAFRMM is always written on imports, even when zero.
          sXMLNFe.Append("<vAFRMM>" & FormataDecXml(vNFe.ListaProdutos(idDet).Importacao.ValorAFRMM, 2, False) & "</vAFRMM>")
          sXMLNFe.Append("<tpIntermedio>" & CStr(vNFe.ListaProdutos(idDet).Importacao.Intermedio) & "</tpIntermedio>")
          sXMLNFe.Append("<cExportador>" & CStr(vNFe.ListaProdutos(idDet).Importacao.CodigoExportador) & "</cExportador>")
          sXMLNFe.Append("<adi>")
          sXMLNFe.Append("<nAdicao>" & CStr(vNFe.ListaProdutos(idDet).Importacao.AdicaoNumero) & "</nAdicao>")
          sXMLNFe.Append("<nSeqAdic>" & CStr(vNFe.ListaProdutos(idDet).Importacao.AdicaoSequencial) & "</nSeqAdic>")
          sXMLNFe.Append("<cFabricante>" & CStr(vNFe.ListaProdutos(idDet).Importacao.AdicaoFabricante) & "</cFabricante>")
          sXMLNFe.Append("</adi>")
          sXMLNFe.Append("</DI>")
        End If

        ' xPed is trimmed and cut to its first 15 characters. nItemPed is written only inside this
        ' branch and only for a positive item number.
        If Trim(vNFe.ListaProdutos(idDet).Produto.PedidoCliente) <> String.Empty Then
          sXMLNFe.Append("<xPed>" & Left(Trim(vNFe.ListaProdutos(idDet).Produto.PedidoCliente), 15) & "</xPed>")
          If vNFe.ListaProdutos(idDet).Produto.PedidoClienteNItem > 0 Then sXMLNFe.Append("<nItemPed>" & CStr(vNFe.ListaProdutos(idDet).Produto.PedidoClienteNItem) & "</nItemPed>")
        End If
        If Trim(vNFe.ListaProdutos(idDet).Produto.NumeroFCI) <> String.Empty Then
          ' nFCI is trimmed, cut to 36 characters and uppercased.
          sXMLNFe.Append("<nFCI>" & UCase(Left(Trim(vNFe.ListaProdutos(idDet).Produto.NumeroFCI), 36)) & "</nFCI>")
        End If
        ' A non-blank ANP code opens the comb group, whose UFCons is taken from the recipient's
        ' UF, not the emitter's.
        If Trim(vNFe.ListaProdutos(idDet).Produto.CodigoANP) <> String.Empty Then
          sXMLNFe.Append("<comb>")
          sXMLNFe.Append("<cProdANP>" & vNFe.ListaProdutos(idDet).Produto.CodigoANP & "</cProdANP>")
          sXMLNFe.Append("<UFCons>" & vNFe.Terceiro.Endereco.UF & "</UFCons>")
          sXMLNFe.Append("</comb>")
        End If
        sXMLNFe.Append("</prod>")
        sXMLNFe.Append("<imposto>")

        ' vTotTrib for the item appears only when the approximate tax value is greater than 0.
        If (vNFe.ListaProdutos(idDet).Imposto.ImpostosAprox.ValorImpostosAprox > 0) Then
          sXMLNFe.Append("<vTotTrib>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ImpostosAprox.ValorImpostosAprox, 2, False) & "</vTotTrib>")
        End If

        ' The group is chosen by an exact match on the CST_ICMS string. An unmatched code, or one
        ' padded differently such as "0" instead of "00", leaves an empty <ICMS></ICMS> element.
        sXMLNFe.Append("<ICMS>")
        sCST = vNFe.ListaProdutos(idDet).Imposto.CST_ICMS
        Select Case sCST
          Case "00"
            sXMLNFe.Append("<ICMS00>")
            sXMLNFe.Append("<orig>" & CStr(vNFe.ListaProdutos(idDet).Imposto.ORIGEM_ICMS) & "</orig>")
            sXMLNFe.Append("<CST>" & vNFe.ListaProdutos(idDet).Imposto.CST_ICMS & "</CST>")
            ' Every branch writes modBC as the fixed 3, and those with ST write modBCST as the
            ' fixed 4; the Modalidade fields of the imposto structure are not consulted.
            sXMLNFe.Append("<modBC>3</modBC>")
            sXMLNFe.Append("<vBC>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.BaseICMS, 2, False) & "</vBC>")
            sXMLNFe.Append("<pICMS>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PICMS, 2, False) & "</pICMS>")
            sXMLNFe.Append("<vICMS>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorICMS, 2, False) & "</vICMS>")
            'NT2015.04 - NFe - FCP
            If vNFe.ListaProdutos(idDet).Imposto.ValorFCP > 0 Then
              ' CST 00 writes only pFCP and vFCP when ValorFCP > 0, with no vBCFCP, unlike groups
              ' 10, 20, 51, 70 and 90.
              sXMLNFe.Append("<pFCP>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PFCP, 2, False) & "</pFCP>")
              sXMLNFe.Append("<vFCP>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorFCP, 2, False) & "</vFCP>")
            End If
            sXMLNFe.Append("</ICMS00>")
          Case "10"
            sXMLNFe.Append("<ICMS10>")
            sXMLNFe.Append("<orig>" & CStr(vNFe.ListaProdutos(idDet).Imposto.ORIGEM_ICMS) & "</orig>")
            sXMLNFe.Append("<CST>" & vNFe.ListaProdutos(idDet).Imposto.CST_ICMS & "</CST>")
            sXMLNFe.Append("<modBC>3</modBC>")
            sXMLNFe.Append("<vBC>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.BaseICMS, 2, False) & "</vBC>")
            sXMLNFe.Append("<pICMS>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PICMS, 2, False) & "</pICMS>")
            sXMLNFe.Append("<vICMS>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorICMS, 2, False) & "</vICMS>")
            'NT2015.04 - NFe - FCP
            If vNFe.ListaProdutos(idDet).Imposto.ValorFCP > 0 Then
              sXMLNFe.Append("<vBCFCP>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorBaseFCP, 2, False) & "</vBCFCP>")
              sXMLNFe.Append("<pFCP>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PFCP, 2, False) & "</pFCP>")
              sXMLNFe.Append("<vFCP>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorFCP, 2, False) & "</vFCP>")
            End If
            ' The ST part of CST 10 always writes base, rate and value; its FCP-ST sub-group needs
            ' ValorFCP_ST > 0.
            sXMLNFe.Append("<modBCST>4</modBCST>")
            sXMLNFe.Append("<vBCST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.BaseICMS_ST, 2, False) & "</vBCST>")
            sXMLNFe.Append("<pICMSST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PICMS_ST, 2, False) & "</pICMSST>")
            sXMLNFe.Append("<vICMSST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorICMS_ST, 2, False) & "</vICMSST>")
            'NT2015.04 - NFe - FCP
            If vNFe.ListaProdutos(idDet).Imposto.ValorFCP_ST > 0 Then
              sXMLNFe.Append("<vBCFCPST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorBaseFCP_ST, 2, False) & "</vBCFCPST>")
              sXMLNFe.Append("<pFCPST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PFCP_ST, 2, False) & "</pFCPST>")
              sXMLNFe.Append("<vFCPST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorFCP_ST, 2, False) & "</vFCPST>")
            End If
            sXMLNFe.Append("</ICMS10>")
          Case "20"
            sXMLNFe.Append("<ICMS20>")
            sXMLNFe.Append("<orig>" & CStr(vNFe.ListaProdutos(idDet).Imposto.ORIGEM_ICMS) & "</orig>")
            sXMLNFe.Append("<CST>" & vNFe.ListaProdutos(idDet).Imposto.CST_ICMS & "</CST>")
            sXMLNFe.Append("<modBC>3</modBC>")
            ' CST 20 always writes pRedBC, even when PReducaoBaseICMS is zero.
            sXMLNFe.Append("<pRedBC>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PReducaoBaseICMS, 2, False) & "</pRedBC>")
            sXMLNFe.Append("<vBC>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.BaseICMS, 2, False) & "</vBC>")
            sXMLNFe.Append("<pICMS>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PICMS, 2, False) & "</pICMS>")
            sXMLNFe.Append("<vICMS>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorICMS, 2, False) & "</vICMS>")
            'NT2015.04 - NFe - FCP
            If vNFe.ListaProdutos(idDet).Imposto.ValorFCP > 0 Then
              sXMLNFe.Append("<vBCFCP>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorBaseFCP, 2, False) & "</vBCFCP>")
              sXMLNFe.Append("<pFCP>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PFCP, 2, False) & "</pFCP>")
              sXMLNFe.Append("<vFCP>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorFCP, 2, False) & "</vFCP>")
            End If
            sXMLNFe.Append("</ICMS20>")
          Case "30"
            sXMLNFe.Append("<ICMS30>")
            sXMLNFe.Append("<orig>" & CStr(vNFe.ListaProdutos(idDet).Imposto.ORIGEM_ICMS) & "</orig>")
            sXMLNFe.Append("<CST>" & vNFe.ListaProdutos(idDet).Imposto.CST_ICMS & "</CST>")
            sXMLNFe.Append("<modBCST>4</modBCST>")
            ' CST 30 has no own-operation ICMS, only ST. pMVAST is always written here, with True
            ' as the third FormataDecXml argument.
            sXMLNFe.Append("<pMVAST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PMVA_ST, 2, True) & "</pMVAST>")
            sXMLNFe.Append("<vBCST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.BaseICMS_ST, 2, False) & "</vBCST>")
            sXMLNFe.Append("<pICMSST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PICMS_ST, 2, False) & "</pICMSST>")
            sXMLNFe.Append("<vICMSST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorICMS_ST, 2, False) & "</vICMSST>")
            'NT2015.04 - NFe - FCP
            If vNFe.ListaProdutos(idDet).Imposto.ValorFCP_ST > 0 Then
              sXMLNFe.Append("<vBCFCPST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorBaseFCP_ST, 2, False) & "</vBCFCPST>")
              sXMLNFe.Append("<pFCPST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PFCP_ST, 2, False) & "</pFCPST>")
              sXMLNFe.Append("<vFCPST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorFCP_ST, 2, False) & "</vFCPST>")
            End If
            sXMLNFe.Append("</ICMS30>")
          ' CSTs 40, 41 and 50 share the ICMS40 group, which carries only origin and CST.
          Case "40", "41", "50"
            sXMLNFe.Append("<ICMS40>")
            sXMLNFe.Append("<orig>" & CStr(vNFe.ListaProdutos(idDet).Imposto.ORIGEM_ICMS) & "</orig>")
            sXMLNFe.Append("<CST>" & vNFe.ListaProdutos(idDet).Imposto.CST_ICMS & "</CST>")
            sXMLNFe.Append("</ICMS40>")
          Case "51" '  Deferido
            sXMLNFe.Append("<ICMS51>")
            sXMLNFe.Append("<orig>" & CStr(vNFe.ListaProdutos(idDet).Imposto.ORIGEM_ICMS) & "</orig>")
            sXMLNFe.Append("<CST>" & vNFe.ListaProdutos(idDet).Imposto.CST_ICMS & "</CST>")
            sXMLNFe.Append("<modBC>3</modBC>")
            sXMLNFe.Append("<pRedBC>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PReducaoBaseICMS, 2, False) & "</pRedBC>")
            sXMLNFe.Append("<vBC>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.BaseICMS, 2, False) & "</vBC>")
            sXMLNFe.Append("<pICMS>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PICMS, 2, False) & "</pICMS>")

            ' The operation ICMS is recomputed from base and rate and rounded to 2 places. For
            ' example, BaseICMS 1000 and PICMS 18 give 180.00.
            rTotal = Math.Round(vNFe.ListaProdutos(idDet).Imposto.BaseICMS * vNFe.ListaProdutos(idDet).Imposto.PICMS / 100, 2)
            ' With a zero base or rate, rTotal is 0 and vICMSOp, pDif and vICMSDif are all left
            ' out.
            If rTotal > 0 Then
              sXMLNFe.Append("<vICMSOp>" & FormataDecXml(rTotal, 2, False) & "</vICMSOp>")
              ' pDif uses precision 4.
              sXMLNFe.Append("<pDif>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PDiferimentoICMS, 4, False) & "</pDif>")
              ValTmp = 0
              ' A deferral percentage of 0 or less, or of 100 or more, is passed to
              ' CalculaPercentual with rTotal. A partial percentage instead takes the deferred
              ' value as rTotal minus ValorICMS; for example, 180 - 120 gives 60.
              If (vNFe.ListaProdutos(idDet).Imposto.PDiferimentoICMS <= 0) OrElse (vNFe.ListaProdutos(idDet).Imposto.PDiferimentoICMS >= 100) Then
                ValTmp = CalculaPercentual(rTotal, vNFe.ListaProdutos(idDet).Imposto.PDiferimentoICMS, False, False)
              Else ' Parcialmente diferido: a diferença é o valor diferido
                ValTmp = rTotal - vNFe.ListaProdutos(idDet).Imposto.ValorICMS
              End If
              ' vICMSDif appears only when the computed amount is positive.
              If (ValTmp > 0) Then sXMLNFe.Append("<vICMSDif>" & FormataDecXml(ValTmp, 2, False) & "</vICMSDif>")
            End If

            sXMLNFe.Append("<vICMS>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorICMS, 2, False) & "</vICMS>")
            'NT2015.04 - NFe - FCP
            If vNFe.ListaProdutos(idDet).Imposto.ValorFCP > 0 Then
              sXMLNFe.Append("<vBCFCP>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorBaseFCP, 2, False) & "</vBCFCP>")
              sXMLNFe.Append("<pFCP>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PFCP, 2, False) & "</pFCP>")
              sXMLNFe.Append("<vFCP>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorFCP, 2, False) & "</vFCP>")
            End If
            sXMLNFe.Append("</ICMS51>")
          Case "60"
            sXMLNFe.Append("<ICMS60>")
            sXMLNFe.Append("<orig>" & CStr(vNFe.ListaProdutos(idDet).Imposto.ORIGEM_ICMS) & "</orig>")
            sXMLNFe.Append("<CST>" & vNFe.ListaProdutos(idDet).Imposto.CST_ICMS & "</CST>")
            ' Os grupos de ST retido só são informados quando possuem valores (valores zerados são rejeitados pelo schema)
            rTotal = vNFe.ListaProdutos(idDet).Imposto.BaseICMS_ST + vNFe.ListaProdutos(idDet).Imposto.BaseICMS_ST_RetAnt
            ' rTotal here is BaseICMS_ST plus BaseICMS_ST_RetAnt; for example, 0 + 55.56 gives
            ' 55.56.
            If rTotal > 0 Then
              sXMLNFe.Append("<vBCSTRet>" & FormataDecXml(rTotal, 2, False) & "</vBCSTRet>")
            End If
            'NT2016.002
            If vNFe.ListaProdutos(idDet).Imposto.PFCP > 0 Then
              ' pST is PFCP plus PICMS_ST; for example, 2 + 18 writes 20.00. It appears only when
              ' PFCP > 0.
              sXMLNFe.Append("<pST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PFCP + vNFe.ListaProdutos(idDet).Imposto.PICMS_ST, 2, False) & "</pST>")
            End If

            ' The retained value likewise sums the current and previously retained ST amounts, and
            ' is skipped when the sum is zero.
            rTotal = vNFe.ListaProdutos(idDet).Imposto.ValorICMS_ST + vNFe.ListaProdutos(idDet).Imposto.ValorICMS_ST_RetAnt
            If rTotal > 0 Then
              sXMLNFe.Append("<vICMSSTRet>" & FormataDecXml(rTotal, 2, False) & "</vICMSSTRet>")
            End If
            ' The previously retained FCP-ST group is written only when its value is positive.
            If vNFe.ListaProdutos(idDet).Imposto.ValorFCP_RetAntST > 0 Then
              sXMLNFe.Append("<vBCFCPSTRet>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorBaseFCP_RetAntST, 2, False) & "</vBCFCPSTRet>")
              sXMLNFe.Append("<pFCPSTRet>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PFCP_RetAntST, 2, False) & "</pFCPSTRet>")
              sXMLNFe.Append("<vFCPSTRet>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorFCP_RetAntST, 2, False) & "</vFCPSTRet>")
            End If
            ' The effective-ICMS group appears only for a positive effective rate. A reduction
            ' percentage outside the open range 0 to 100 is sent as 0, so 100 becomes 0 and 12.5
            ' stays 12.5.
            If vNFe.ListaProdutos(idDet).Imposto.PICMSEfetivo > 0 Then
              PercVal = vNFe.ListaProdutos(idDet).Imposto.PercBaseICMSEfetivo
              If (PercVal <= 0) OrElse (PercVal >= 100) Then PercVal = 0
              sXMLNFe.Append("<pRedBCEfet>" & FormataDecXml(PercVal, 4, False) & "</pRedBCEfet>")
              sXMLNFe.Append("<vBCEfet>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorBaseICMSEfetivo, 2, False) & "</vBCEfet>")
              sXMLNFe.Append("<pICMSEfet>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PICMSEfetivo, 2, False) & "</pICMSEfet>")
              sXMLNFe.Append("<vICMSEfet>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorICMSEfetivo, 2, False) & "</vICMSEfet>")
            End If
            sXMLNFe.Append("</ICMS60>")
          Case "70"
            sXMLNFe.Append("<ICMS70>")
            sXMLNFe.Append("<orig>" & CStr(vNFe.ListaProdutos(idDet).Imposto.ORIGEM_ICMS) & "</orig>")
            sXMLNFe.Append("<CST>" & vNFe.ListaProdutos(idDet).Imposto.CST_ICMS & "</CST>")
            sXMLNFe.Append("<modBC>3</modBC>")
            sXMLNFe.Append("<pRedBC>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PReducaoBaseICMS, 2, False) & "</pRedBC>")
            sXMLNFe.Append("<vBC>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.BaseICMS, 2, False) & "</vBC>")
            sXMLNFe.Append("<pICMS>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PICMS, 2, False) & "</pICMS>")
            sXMLNFe.Append("<vICMS>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorICMS, 2, False) & "</vICMS>")
            'NT2015.04 - NFe - FCP
            If vNFe.ListaProdutos(idDet).Imposto.ValorFCP > 0 Then
              sXMLNFe.Append("<vBCFCP>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorBaseFCP, 2, False) & "</vBCFCP>")
              sXMLNFe.Append("<pFCP>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PFCP, 2, False) & "</pFCP>")
              sXMLNFe.Append("<vFCP>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorFCP, 2, False) & "</vFCP>")
            End If
            sXMLNFe.Append("<modBCST>4</modBCST>")
            ' In CST 70 pMVAST is optional and needs a positive margin.
            If vNFe.ListaProdutos(idDet).Imposto.PMVA_ST > 0 Then
              sXMLNFe.Append("<pMVAST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PMVA_ST, 2, True) & "</pMVAST>")
            End If
            ' pRedBCST is written only when strictly between 0 and 100, so a value of 100 is left
            ' out.
            If (vNFe.ListaProdutos(idDet).Imposto.PReducaoBaseICMS_ST > 0) AndAlso (vNFe.ListaProdutos(idDet).Imposto.PReducaoBaseICMS_ST < 100) Then
              sXMLNFe.Append("<pRedBCST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PReducaoBaseICMS_ST, 2, False) & "</pRedBCST>")
            End If
            sXMLNFe.Append("<vBCST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.BaseICMS_ST, 2, False) & "</vBCST>")
            sXMLNFe.Append("<pICMSST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PICMS_ST, 2, False) & "</pICMSST>")
            sXMLNFe.Append("<vICMSST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorICMS_ST, 2, False) & "</vICMSST>")
            'NT2015.04 - NFe - FCP
            If vNFe.ListaProdutos(idDet).Imposto.ValorFCP_ST > 0 Then
              sXMLNFe.Append("<vBCFCPST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorBaseFCP_ST, 2, False) & "</vBCFCPST>")
              sXMLNFe.Append("<pFCPST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PFCP_ST, 2, False) & "</pFCPST>")
              sXMLNFe.Append("<vFCPST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorFCP_ST, 2, False) & "</vFCPST>")
            End If
            sXMLNFe.Append("</ICMS70>")
          Case "90"
            sXMLNFe.Append("<ICMS90>")
            sXMLNFe.Append("<orig>" & CStr(vNFe.ListaProdutos(idDet).Imposto.ORIGEM_ICMS) & "</orig>")
            sXMLNFe.Append("<CST>" & vNFe.ListaProdutos(idDet).Imposto.CST_ICMS & "</CST>")
            sXMLNFe.Append("<modBC>3</modBC>")
            sXMLNFe.Append("<vBC>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.BaseICMS, 2, False) & "</vBC>")
            ' In CST 90 pRedBC comes after vBC and is also optional within the open range 0 to
            ' 100.
            If (vNFe.ListaProdutos(idDet).Imposto.PReducaoBaseICMS > 0) AndAlso (vNFe.ListaProdutos(idDet).Imposto.PReducaoBaseICMS < 100) Then ' Opcional
              sXMLNFe.Append("<pRedBC>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PReducaoBaseICMS, 2, False) & "</pRedBC>")
            End If
            sXMLNFe.Append("<pICMS>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PICMS, 2, False) & "</pICMS>")
            sXMLNFe.Append("<vICMS>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorICMS, 2, False) & "</vICMS>")
            'NT2015.04 - NFe - FCP
            If vNFe.ListaProdutos(idDet).Imposto.ValorFCP > 0 Then
              sXMLNFe.Append("<vBCFCP>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorBaseFCP, 2, False) & "</vBCFCP>")
              sXMLNFe.Append("<pFCP>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PFCP, 2, False) & "</pFCP>")
              sXMLNFe.Append("<vFCP>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorFCP, 2, False) & "</vFCP>")
            End If
            sXMLNFe.Append("<modBCST>4</modBCST>")
            If vNFe.ListaProdutos(idDet).Imposto.PMVA_ST > 0 Then
              sXMLNFe.Append("<pMVAST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PMVA_ST, 2, False) & "</pMVAST>")
            End If
            If (vNFe.ListaProdutos(idDet).Imposto.PReducaoBaseICMS_ST > 0) AndAlso (vNFe.ListaProdutos(idDet).Imposto.PReducaoBaseICMS_ST < 100) Then
              sXMLNFe.Append("<pRedBCST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PReducaoBaseICMS_ST, 2, False) & "</pRedBCST>")
            End If
            sXMLNFe.Append("<vBCST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.BaseICMS_ST, 2, False) & "</vBCST>")
            sXMLNFe.Append("<pICMSST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PICMS_ST, 2, False) & "</pICMSST>")
            sXMLNFe.Append("<vICMSST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorICMS_ST, 2, False) & "</vICMSST>")
            'NT2015.04 - NFe - FCP
            If vNFe.ListaProdutos(idDet).Imposto.ValorFCP_ST > 0 Then
              sXMLNFe.Append("<vBCFCPST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorBaseFCP_ST, 2, False) & "</vBCFCPST>")
              sXMLNFe.Append("<pFCPST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PFCP_ST, 2, False) & "</pFCPST>")
              sXMLNFe.Append("<vFCPST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorFCP_ST, 2, False) & "</vFCPST>")
            End If
            sXMLNFe.Append("</ICMS90>")
          Case "101"
            ' From here on, the Simples cases write the same CST_ICMS field inside a CSOSN
            ' element.
            sXMLNFe.Append("<ICMSSN101>")
            sXMLNFe.Append("<orig>" & CStr(vNFe.ListaProdutos(idDet).Imposto.ORIGEM_ICMS) & "</orig>")
            sXMLNFe.Append("<CSOSN>" & vNFe.ListaProdutos(idDet).Imposto.CST_ICMS & "</CSOSN>")
            ' pCredSN and vCredICMSSN are written unconditionally in CSOSN 101, 201 and 900.
            sXMLNFe.Append("<pCredSN>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.SimplesPercCreditoICMS, 2, False) & "</pCredSN>")
            sXMLNFe.Append("<vCredICMSSN>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.SimplesValorCreditoICMS, 2, False) & "</vCredICMSSN>")
            sXMLNFe.Append("</ICMSSN101>")
          ' CSOSNs 102, 103, 300 and 400 share the ICMSSN102 group, with only origin and code.
          Case "102", "103", "300", "400"
            sXMLNFe.Append("<ICMSSN102>")
            sXMLNFe.Append("<orig>" & CStr(vNFe.ListaProdutos(idDet).Imposto.ORIGEM_ICMS) & "</orig>")
            sXMLNFe.Append("<CSOSN>" & vNFe.ListaProdutos(idDet).Imposto.CST_ICMS & "</CSOSN>")
            sXMLNFe.Append("</ICMSSN102>")
          Case "201"
            ' CSOSN 201 writes ST data and then the Simples credit. CSOSN 202 and 203 use the same
            ' ST layout with no credit.
            sXMLNFe.Append("<ICMSSN201>")
            sXMLNFe.Append("<orig>" & CStr(vNFe.ListaProdutos(idDet).Imposto.ORIGEM_ICMS) & "</orig>")
            sXMLNFe.Append("<CSOSN>" & vNFe.ListaProdutos(idDet).Imposto.CST_ICMS & "</CSOSN>")
            sXMLNFe.Append("<modBCST>4</modBCST>")
            If vNFe.ListaProdutos(idDet).Imposto.PMVA_ST > 0 Then
              sXMLNFe.Append("<pMVAST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PMVA_ST, 2, True) & "</pMVAST>")
            End If
            sXMLNFe.Append("<vBCST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.BaseICMS_ST, 2, False) & "</vBCST>")
            sXMLNFe.Append("<pICMSST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PICMS_ST, 2, False) & "</pICMSST>")
            sXMLNFe.Append("<vICMSST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorICMS_ST, 2, False) & "</vICMSST>")
            'NT2015.04 - NFe - FCP
            If vNFe.ListaProdutos(idDet).Imposto.ValorFCP_ST > 0 Then
              sXMLNFe.Append("<vBCFCPST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorBaseFCP_ST, 2, False) & "</vBCFCPST>")
              sXMLNFe.Append("<pFCPST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PFCP_ST, 2, False) & "</pFCPST>")
              sXMLNFe.Append("<vFCPST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorFCP_ST, 2, False) & "</vFCPST>")
            End If
            sXMLNFe.Append("<pCredSN>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.SimplesPercCreditoICMS, 2, False) & "</pCredSN>")
            sXMLNFe.Append("<vCredICMSSN>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.SimplesValorCreditoICMS, 2, False) & "</vCredICMSSN>")
            sXMLNFe.Append("</ICMSSN201>")
          Case "202", "203"
            sXMLNFe.Append("<ICMSSN202>")
            sXMLNFe.Append("<orig>" & CStr(vNFe.ListaProdutos(idDet).Imposto.ORIGEM_ICMS) & "</orig>")
            sXMLNFe.Append("<CSOSN>" & vNFe.ListaProdutos(idDet).Imposto.CST_ICMS & "</CSOSN>")
            sXMLNFe.Append("<modBCST>4</modBCST>")
            If vNFe.ListaProdutos(idDet).Imposto.PMVA_ST > 0 Then
              sXMLNFe.Append("<pMVAST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PMVA_ST, 2, True) & "</pMVAST>")
            End If
            sXMLNFe.Append("<vBCST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.BaseICMS_ST, 2, False) & "</vBCST>")
            sXMLNFe.Append("<pICMSST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PICMS_ST, 2, False) & "</pICMSST>")
            sXMLNFe.Append("<vICMSST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorICMS_ST, 2, False) & "</vICMSST>")
            'NT2015.04 - NFe - FCP
            If vNFe.ListaProdutos(idDet).Imposto.ValorFCP_ST > 0 Then
              sXMLNFe.Append("<vBCFCPST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorBaseFCP_ST, 2, False) & "</vBCFCPST>")
              sXMLNFe.Append("<pFCPST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PFCP_ST, 2, False) & "</pFCPST>")
              sXMLNFe.Append("<vFCPST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorFCP_ST, 2, False) & "</vFCPST>")
            End If
            sXMLNFe.Append("</ICMSSN202>")
          Case "500"
            sXMLNFe.Append("<ICMSSN500>")
            sXMLNFe.Append("<orig>" & CStr(vNFe.ListaProdutos(idDet).Imposto.ORIGEM_ICMS) & "</orig>")
            sXMLNFe.Append("<CSOSN>" & vNFe.ListaProdutos(idDet).Imposto.CST_ICMS & "</CSOSN>")
            ' Retained ST for CSOSN 500 sums the previously retained and current values. For
            ' example, 10 + 0 gives 10, and the base is then 55.56 + 0.
            Dim rICMSSTRet As Double = vNFe.ListaProdutos(idDet).Imposto.ValorICMS_ST_RetAnt + vNFe.ListaProdutos(idDet).Imposto.ValorICMS_ST
            ' When the retained value is 0 or less, the base is forced to 0 whatever the base
            ' fields hold.
            Dim rBaseSTRet As Double = If(rICMSSTRet <= 0, 0, vNFe.ListaProdutos(idDet).Imposto.BaseICMS_ST_RetAnt + vNFe.ListaProdutos(idDet).Imposto.BaseICMS_ST)
            ' Unlike CST 60, this group always writes vBCSTRet, pST and vICMSSTRet, even as zeros.
            sXMLNFe.Append("<vBCSTRet>" & FormataDecXml(rBaseSTRet, 2, False) & "</vBCSTRet>")
            Dim rPST As Double = 0
            If rICMSSTRet > 0 AndAlso rBaseSTRet > 0 Then
              ' The rate is derived from the two sums, not read from a field. For example, 10 *
              ' 100 / 55.56 gives about 17.9986, written with precision 4. Both sums must be
              ' positive, which avoids dividing by zero.
              rPST = rICMSSTRet * 100 / rBaseSTRet
            End If
            sXMLNFe.Append("<pST>" & FormataDecXml(rPST, 4, False) & "</pST>")
            sXMLNFe.Append("<vICMSSTRet>" & FormataDecXml(rICMSSTRet, 2, False) & "</vICMSSTRet>")
            If vNFe.ListaProdutos(idDet).Imposto.ValorFCP_RetAntST > 0 Then
              sXMLNFe.Append("<vBCFCPSTRet>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorBaseFCP_RetAntST, 2, False) & "</vBCFCPSTRet>")
              sXMLNFe.Append("<pFCPSTRet>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PFCP_RetAntST, 2, False) & "</pFCPSTRet>")
              sXMLNFe.Append("<vFCPSTRet>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorFCP_RetAntST, 2, False) & "</vFCPSTRet>")
            End If
            If vNFe.ListaProdutos(idDet).Imposto.PICMSEfetivo > 0 Then
              PercVal = vNFe.ListaProdutos(idDet).Imposto.PercBaseICMSEfetivo
              If (PercVal <= 0) OrElse (PercVal >= 100) Then PercVal = 0
              sXMLNFe.Append("<pRedBCEfet>" & FormataDecXml(PercVal, 4, False) & "</pRedBCEfet>")
              sXMLNFe.Append("<vBCEfet>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorBaseICMSEfetivo, 2, False) & "</vBCEfet>")
              sXMLNFe.Append("<pICMSEfet>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PICMSEfetivo, 2, False) & "</pICMSEfet>")
              sXMLNFe.Append("<vICMSEfet>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorICMSEfetivo, 2, False) & "</vICMSEfet>")
            End If
            sXMLNFe.Append("</ICMSSN500>")
          Case "900"
            sXMLNFe.Append("<ICMSSN900>")
            sXMLNFe.Append("<orig>" & CStr(vNFe.ListaProdutos(idDet).Imposto.ORIGEM_ICMS) & "</orig>")
            sXMLNFe.Append("<CSOSN>" & vNFe.ListaProdutos(idDet).Imposto.CST_ICMS & "</CSOSN>")
            ' CSOSN 900 writes both own-operation ICMS and ST in full, followed by the Simples
            ' credit.
            sXMLNFe.Append("<modBC>3</modBC>")
            sXMLNFe.Append("<vBC>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.BaseICMS, 2, False) & "</vBC>")
            sXMLNFe.Append("<pICMS>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PICMS, 2, False) & "</pICMS>")
            sXMLNFe.Append("<vICMS>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorICMS, 2, False) & "</vICMS>")
            sXMLNFe.Append("<modBCST>4</modBCST>")
            If vNFe.ListaProdutos(idDet).Imposto.PMVA_ST > 0 Then
              sXMLNFe.Append("<pMVAST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PMVA_ST, 2, True) & "</pMVAST>")
            End If
            sXMLNFe.Append("<vBCST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.BaseICMS_ST, 2, False) & "</vBCST>")
            sXMLNFe.Append("<pICMSST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PICMS_ST, 2, False) & "</pICMSST>")
            sXMLNFe.Append("<vICMSST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorICMS_ST, 2, False) & "</vICMSST>")
            'NT2015.04 - NFe - FCP
            If vNFe.ListaProdutos(idDet).Imposto.ValorFCP_ST > 0 Then
              sXMLNFe.Append("<vBCFCPST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorBaseFCP_ST, 2, False) & "</vBCFCPST>")
              sXMLNFe.Append("<pFCPST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PFCP_ST, 2, False) & "</pFCPST>")
              sXMLNFe.Append("<vFCPST>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorFCP_ST, 2, False) & "</vFCPST>")
            End If
            sXMLNFe.Append("<pCredSN>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.SimplesPercCreditoICMS, 2, False) & "</pCredSN>")
            sXMLNFe.Append("<vCredICMSSN>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.SimplesValorCreditoICMS, 2, False) & "</vCredICMSSN>")
            sXMLNFe.Append("</ICMSSN900>")
        End Select
        sXMLNFe.Append("</ICMS>")

        ' NT 2011/004
        If vNFe.DevolucaoSimplesComIPI() Then
        ElseIf vNFe.EmpresaNoSimples = EstruturaNFe.NFeSituacaoTributEmit.NFeSibTribEmitNormal OrElse vNFe.Cabecalho.NFImportacao OrElse vNFe.ListaProdutos(idDet).Imposto.ValorIPI > 0 Then
          ' For a Simples return with IPI, the empty Then above skips this group entirely, because
          ' that IPI goes to impostoDevol later. Otherwise IPI is written for a normal-regime
          ' emitter, an import, or any item with ValorIPI > 0, but only when CST_IPI is non-blank.
          If Trim(vNFe.ListaProdutos(idDet).Imposto.CST_IPI) <> String.Empty Then
            Select Case vNFe.ListaProdutos(idDet).Imposto.CST_IPI
              ' CSTs 00, 49, 50 and 99 use IPITrib with values; any other non-blank code uses
              ' IPINT with the CST alone.
              Case "00", "49", "50", "99"
                sXMLNFe.Append("<IPI>")
                ' cEnq falls back to 999 when EnquadramentoIPI is 0 or negative. A positive code
                ' such as 5 is passed through ImpZeros with width 3.
                sXMLNFe.Append("<cEnq>" & ImpZeros(CStr(If(vNFe.ListaProdutos(idDet).Imposto.EnquadramentoIPI <= 0, 999, vNFe.ListaProdutos(idDet).Imposto.EnquadramentoIPI)), 3, False, True, False) & "</cEnq>")
                sXMLNFe.Append("<IPITrib>")
                sXMLNFe.Append("<CST>" & vNFe.ListaProdutos(idDet).Imposto.CST_IPI & "</CST>")
                ' With PautaIPI set, the tax is expressed per unit: the product quantity becomes
                ' qUnid, and PIPI is reused as the per-unit amount vUnid with precision 4 instead
                ' of a percentage.
                If vNFe.ListaProdutos(idDet).Imposto.PautaIPI Then
                  sXMLNFe.Append("<qUnid>" & FormataDecXml(vNFe.ListaProdutos(idDet).Produto.Quantidade, 4, False) & "</qUnid>")
                  sXMLNFe.Append("<vUnid>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PIPI, 4, False) & "</vUnid>")
                Else
                  sXMLNFe.Append("<vBC>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.BaseIPI, 2, False) & "</vBC>")
                  sXMLNFe.Append("<pIPI>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PIPI, 2, False) & "</pIPI>")
                End If
                sXMLNFe.Append("<vIPI>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorIPI, 2, False) & "</vIPI>")
                sXMLNFe.Append("</IPITrib>")
                sXMLNFe.Append("</IPI>")
              Case Else
                sXMLNFe.Append("<IPI>")
                sXMLNFe.Append("<cEnq>" & ImpZeros(CStr(If(vNFe.ListaProdutos(idDet).Imposto.EnquadramentoIPI <= 0, 999, vNFe.ListaProdutos(idDet).Imposto.EnquadramentoIPI)), 3, False, True, False) & "</cEnq>")
                sXMLNFe.Append("<IPINT>")
                sXMLNFe.Append("<CST>" & vNFe.ListaProdutos(idDet).Imposto.CST_IPI & "</CST>")
                sXMLNFe.Append("</IPINT>")
                sXMLNFe.Append("</IPI>")
            End Select
          End If
        End If

        ' The II group is written for every item of an import note, even when all its values are
        ' zero.
        If vNFe.Cabecalho.NFImportacao Then
          sXMLNFe.Append("<II>")
          sXMLNFe.Append("<vBC>" & FormataDecXml(vNFe.ListaProdutos(idDet).Importacao.BaseII, 2, False) & "</vBC>")
          sXMLNFe.Append("<vDespAdu>" & FormataDecXml(vNFe.ListaProdutos(idDet).Importacao.ValorDespesasAduaneiras, 2, False) & "</vDespAdu>")
          sXMLNFe.Append("<vII>" & FormataDecXml(vNFe.ListaProdutos(idDet).Importacao.ValorII, 2, False) & "</vII>")
          sXMLNFe.Append("<vIOF>" & FormataDecXml(vNFe.ListaProdutos(idDet).Importacao.ValorIOF, 2, False) & "</vIOF>")
          sXMLNFe.Append("</II>")
        End If

        sXMLNFe.Append("<PIS>")
        ' Val reads the leading digits of the PIS CST. 49 or above, for example "49", "50" or
        ' "99", selects PISOutr. 1 or 2 selects PISAliq, and 3 selects PISQtde. Everything else,
        ' including 4 to 48 and a blank CST (Val gives 0), selects PISNT.
        rTotal1 = Val(vNFe.ListaProdutos(idDet).Imposto.CST_PIS)
        If rTotal1 >= 49 Then
          sXMLNFe.Append("<PISOutr>")
          sXMLNFe.Append("<CST>" & vNFe.ListaProdutos(idDet).Imposto.CST_PIS & "</CST>")
          sXMLNFe.Append("<vBC>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.BasePIS, 2, False) & "</vBC>")
          sXMLNFe.Append("<pPIS>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PPIS, 2, False) & "</pPIS>")
          sXMLNFe.Append("<vPIS>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorPIS, 2, False) & "</vPIS>")
          sXMLNFe.Append("</PISOutr>")
        ElseIf rTotal1 = 1 OrElse rTotal1 = 2 Then
          sXMLNFe.Append("<PISAliq>")
          sXMLNFe.Append("<CST>" & vNFe.ListaProdutos(idDet).Imposto.CST_PIS & "</CST>")
          sXMLNFe.Append("<vBC>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.BasePIS, 2, False) & "</vBC>")
          sXMLNFe.Append("<pPIS>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PPIS, 2, False) & "</pPIS>")
          sXMLNFe.Append("<vPIS>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorPIS, 2, False) & "</vPIS>")
          sXMLNFe.Append("</PISAliq>")
        ElseIf rTotal1 = 3 Then
          sXMLNFe.Append("<PISQtde>")
          sXMLNFe.Append("<CST>" & vNFe.ListaProdutos(idDet).Imposto.CST_PIS & "</CST>")
          sXMLNFe.Append("<qBCProd>" & FormataDecXml(vNFe.ListaProdutos(idDet).Produto.Quantidade, 4, False) & "</qBCProd>")
          ' In PISQtde the quantity is the product quantity, and PPIS is reused as the per-unit
          ' rate with precision 4.
          sXMLNFe.Append("<vAliqProd>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PPIS, 4, False) & "</vAliqProd>")
          sXMLNFe.Append("<vPIS>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorPIS, 2, False) & "</vPIS>")
          sXMLNFe.Append("</PISQtde>")
        Else
          sXMLNFe.Append("<PISNT>")
          sXMLNFe.Append("<CST>" & vNFe.ListaProdutos(idDet).Imposto.CST_PIS & "</CST>")
          sXMLNFe.Append("</PISNT>")
        End If
        sXMLNFe.Append("</PIS>")
        ' CST 05 writes PISNT above and then a separate PISST group.
        If Val(vNFe.ListaProdutos(idDet).Imposto.CST_PIS) = 5 Then
          sXMLNFe.Append("<PISST>")
          ' Inside PISST, vBC is written only with a positive base, and pPIS only when both base
          ' and rate are positive; vPIS is always written.
          If (vNFe.ListaProdutos(idDet).Imposto.BasePIS > 0) Then
            sXMLNFe.Append("<vBC>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.BasePIS, 2, False) & "</vBC>")
            If (vNFe.ListaProdutos(idDet).Imposto.PPIS > 0) Then
              sXMLNFe.Append("<pPIS>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PPIS, 2, False) & "</pPIS>")
            End If
          End If
          sXMLNFe.Append("<vPIS>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorPIS, 2, False) & "</vPIS>")
          sXMLNFe.Append("</PISST>")
        End If

        sXMLNFe.Append("<COFINS>")
        ' COFINS follows the same CST ranges and groups as PIS, reading its own fields.
        rTotal1 = Val(vNFe.ListaProdutos(idDet).Imposto.CST_COFINS)
        If rTotal1 >= 49 Then
          sXMLNFe.Append("<COFINSOutr>")
          sXMLNFe.Append("<CST>" & vNFe.ListaProdutos(idDet).Imposto.CST_COFINS & "</CST>")
          sXMLNFe.Append("<vBC>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.BaseCOFINS, 2, False) & "</vBC>")
          sXMLNFe.Append("<pCOFINS>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PCOFINS, 2, False) & "</pCOFINS>")
          sXMLNFe.Append("<vCOFINS>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorCOFINS, 2, False) & "</vCOFINS>")
          sXMLNFe.Append("</COFINSOutr>")
        ElseIf rTotal1 = 1 OrElse rTotal1 = 2 Then
          sXMLNFe.Append("<COFINSAliq>")
          sXMLNFe.Append("<CST>" & vNFe.ListaProdutos(idDet).Imposto.CST_COFINS & "</CST>")
          sXMLNFe.Append("<vBC>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.BaseCOFINS, 2, False) & "</vBC>")
          sXMLNFe.Append("<pCOFINS>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PCOFINS, 2, False) & "</pCOFINS>")
          sXMLNFe.Append("<vCOFINS>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorCOFINS, 2, False) & "</vCOFINS>")
          sXMLNFe.Append("</COFINSAliq>")
        ElseIf rTotal1 = 3 Then
          sXMLNFe.Append("<COFINSQtde>")
          sXMLNFe.Append("<CST>" & vNFe.ListaProdutos(idDet).Imposto.CST_COFINS & "</CST>")
          sXMLNFe.Append("<qBCProd>" & FormataDecXml(vNFe.ListaProdutos(idDet).Produto.Quantidade, 4, False) & "</qBCProd>")
          sXMLNFe.Append("<vAliqProd>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PCOFINS, 4, False) & "</vAliqProd>")
          sXMLNFe.Append("<vCOFINS>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorCOFINS, 2, False) & "</vCOFINS>")
          sXMLNFe.Append("</COFINSQtde>")
        Else
          sXMLNFe.Append("<COFINSNT>")
          sXMLNFe.Append("<CST>" & vNFe.ListaProdutos(idDet).Imposto.CST_COFINS & "</CST>")
          sXMLNFe.Append("</COFINSNT>")
        End If
        sXMLNFe.Append("</COFINS>")
        ' COFINSST writes vBC and pCOFINS unconditionally, unlike PISST.
        If Val(vNFe.ListaProdutos(idDet).Imposto.CST_COFINS) = 5 Then
          sXMLNFe.Append("<COFINSST>")
          sXMLNFe.Append("<vBC>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.BaseCOFINS, 2, False) & "</vBC>")
          sXMLNFe.Append("<pCOFINS>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PCOFINS, 2, False) & "</pCOFINS>")
          sXMLNFe.Append("<vCOFINS>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorCOFINS, 2, False) & "</vCOFINS>")
          sXMLNFe.Append("</COFINSST>")
        End If

        ' 1.7 NT 2016.002
        If PermiteCalcularICMSUFDestPartilhaDIFAL(vNFe) Then
          ' The DIFAL group depends on PermiteCalcularICMSUFDestPartilhaDIFAL. The same call is
          ' repeated for every item and for the totals, all with the same vNFe.
          sXMLNFe.Append("<ICMSUFDest>")
          sXMLNFe.Append("<vBCUFDest>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ICMSUFDest.BaseICMS, 2, False) & "</vBCUFDest>")
          ' vBCUFDest and vBCFCPUFDest are both filled from ICMSUFDest.BaseICMS.
          sXMLNFe.Append("<vBCFCPUFDest>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ICMSUFDest.BaseICMS, 2, False) & "</vBCFCPUFDest>")

          sXMLNFe.Append("<pFCPUFDest>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ICMSUFDest.PICMS_FCP, 2, False) & "</pFCPUFDest>")
          ' pICMSUFDest and pICMSInterPart use precision 4; the other percentages use 2.
          sXMLNFe.Append("<pICMSUFDest>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ICMSUFDest.PICMS_DentroUF, 4, False) & "</pICMSUFDest>")
          sXMLNFe.Append("<pICMSInter>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ICMSUFDest.PICMS_InterUF, 2, False) & "</pICMSInter>")
          sXMLNFe.Append("<pICMSInterPart>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ICMSUFDest.PICMS_Partilha, 4, False) & "</pICMSInterPart>")

          sXMLNFe.Append("<vFCPUFDest>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ICMSUFDest.ValorICMS_FCP, 2, False) & "</vFCPUFDest>")
          sXMLNFe.Append("<vICMSUFDest>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ICMSUFDest.ValorICMS_Destino, 2, False) & "</vICMSUFDest>")
          sXMLNFe.Append("<vICMSUFRemet>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ICMSUFDest.ValorICMS_Remetente, 2, False) & "</vICMSUFRemet>")
          sXMLNFe.Append("</ICMSUFDest>")
        End If
        ' 1.7 fim NT 2016.002

        sXMLNFe.Append("</imposto>")

        ' Devolução de IPI por empresa do Simples
        If vNFe.DevolucaoSimplesComIPI() Then
          ' Once DevolucaoSimplesComIPI is True, every item gets impostoDevol, including items
          ' whose own ValorIPI is zero. PercDevolvido becomes pDevol and the item's ValorIPI
          ' becomes vIPIDevol.
          sXMLNFe.Append("<impostoDevol>")
          sXMLNFe.Append("<pDevol>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.PercDevolvido, 2, False) & "</pDevol>")
          sXMLNFe.Append("<IPI>")
          sXMLNFe.Append("<vIPIDevol>" & FormataDecXml(vNFe.ListaProdutos(idDet).Imposto.ValorIPI, 2, False) & "</vIPIDevol>")
          sXMLNFe.Append("</IPI>")
          sXMLNFe.Append("</impostoDevol>")
        End If

        ' Informações adicionais do produto de preenchimento opcional.
        sTmp = Replace(RemoveAcentos(Replace(vNFe.ListaProdutos(idDet).Produto.Complemento, "|", vbCrLf), False, False, False, False), vbCrLf, "|")
        ' The "|" separators in the complement are turned into CRLF before RemoveAcentos and back
        ' into "|" after it, so RemoveAcentos never sees them. CRLFs already in the complement
        ' also come out as "|". infAdProd is omitted when nothing remains.
        If sTmp <> String.Empty Then
          sXMLNFe.Append("<infAdProd>" & sTmp & "</infAdProd>")
        End If
        sXMLNFe.Append("</det>")
      Next

      ' TOTALIZADORES
      sXMLNFe.Append("<total>")
      ' Every total is copied from vNFe.Totais; nothing here sums the det values, so the caller's
      ' totals must match the items.
      sXMLNFe.Append("<ICMSTot>")
      sXMLNFe.Append("<vBC>" & FormataDecXml(vNFe.Totais.ICMS.ValorBase, 2, False) & "</vBC>")
      sXMLNFe.Append("<vICMS>" & FormataDecXml(vNFe.Totais.ICMS.ValorICMS, 2, False) & "</vICMS>")
      ' vICMSDeson is always written as zero.
      sXMLNFe.Append("<vICMSDeson>" & FormataDecXml(0, 2, False) & "</vICMSDeson>")
      'NT2016.002 Grupo de Partilha do ICMS inter-UF ou ICMS UF Destino
      If PermiteCalcularICMSUFDestPartilhaDIFAL(vNFe) Then
        ' On the DIFAL path the FCP total goes to vFCPUFDest and vFCP is written as zero;
        ' otherwise the same ValorICMS_FCP total goes to vFCP.
        sXMLNFe.Append("<vFCPUFDest>" & FormataDecXml(vNFe.Totais.ICMS.ValorICMS_FCP, 2, False) & "</vFCPUFDest>")
        sXMLNFe.Append("<vICMSUFDest>" & FormataDecXml(vNFe.Totais.ICMS.ValorICMS_Destino, 2, False) & "</vICMSUFDest>")
        sXMLNFe.Append("<vICMSUFRemet>" & FormataDecXml(vNFe.Totais.ICMS.ValorICMS_Remetente, 2, False) & "</vICMSUFRemet>")
        sXMLNFe.Append("<vFCP>" & FormataDecXml(0, 2, False) & "</vFCP>")
      Else
        ' NT2015.04 - NFe - FCP
        sXMLNFe.Append("<vFCP>" & FormataDecXml(vNFe.Totais.ICMS.ValorICMS_FCP, 2, False) & "</vFCP>")
      End If
      sXMLNFe.Append("<vBCST>" & FormataDecXml(vNFe.Totais.ICMS.ValorBaseST, 2, False) & "</vBCST>")
      sXMLNFe.Append("<vST>" & FormataDecXml(vNFe.Totais.ICMS.ValorICMSST, 2, False) & "</vST>")
      'NT2015.04 - NFe - FCP
      sXMLNFe.Append("<vFCPST>" & FormataDecXml(vNFe.Totais.ICMS.ValorICMS_FCP_ST, 2, False) & "</vFCPST>")                  ' Valor Total do FCPST
      ' vFCPST and vFCPSTRet are always present in the totals, even as zeros.
      sXMLNFe.Append("<vFCPSTRet>" & FormataDecXml(vNFe.Totais.ICMS.ValorICMS_FCP_RetAntST, 2, False) & "</vFCPSTRet>")      ' Valor Total do FCPST retido anteriormente
      ' vProd takes Totais.ICMS.ValorProdutos.
      sXMLNFe.Append("<vProd>" & FormataDecXml(vNFe.Totais.ICMS.ValorProdutos, 2, False) & "</vProd>")
      sXMLNFe.Append("<vFrete>" & FormataDecXml(vNFe.Totais.Frete, 2, False) & "</vFrete>")
      sXMLNFe.Append("<vSeg>" & FormataDecXml(vNFe.Totais.Seguro, 2, False) & "</vSeg>")
      sXMLNFe.Append("<vDesc>" & FormataDecXml(vNFe.Totais.Desconto, 2, False) & "</vDesc>")
      ' vII carries the import tax total only on import notes and is a literal 0.00 otherwise.
      If vNFe.Cabecalho.NFImportacao Then
        sXMLNFe.Append("<vII>" & FormataDecXml(vNFe.Totais.ValorII, 2, False) & "</vII>")
      Else
        sXMLNFe.Append("<vII>0.00</vII>")
      End If
      ' For a Simples return with IPI, the IPI total moves from vIPI to vIPIDevol and vIPI is
      ' zero; otherwise vIPIDevol is zero.
      If vNFe.DevolucaoSimplesComIPI() Then
        sXMLNFe.Append("<vIPI>" & FormataDecXml(0, 2, False) & "</vIPI>")
        sXMLNFe.Append("<vIPIDevol>" & FormataDecXml(vNFe.Totais.IPI.ValorIPI, 2, False) & "</vIPIDevol>")
      Else
        sXMLNFe.Append("<vIPI>" & FormataDecXml(vNFe.Totais.IPI.ValorIPI, 2, False) & "</vIPI>")
        sXMLNFe.Append("<vIPIDevol>" & FormataDecXml(0, 2, False) & "</vIPIDevol>")
      End If
      sXMLNFe.Append("<vPIS>" & FormataDecXml(vNFe.Totais.ValorPIS, 2, False) & "</vPIS>")
      sXMLNFe.Append("<vCOFINS>" & FormataDecXml(vNFe.Totais.ValorCOFINS, 2, False) & "</vCOFINS>")
      sXMLNFe.Append("<vOutro>" & FormataDecXml(vNFe.Totais.OutrasDespesas, 2, False) & "</vOutro>")
      ' vNF is the caller's ValorTotalNF; the payment balancing further down compares against this
      ' same value.
      sXMLNFe.Append("<vNF>" & FormataDecXml(vNFe.Totais.ValorTotalNF, 2, False) & "</vNF>")
      ' The approximate-tax total appears only when positive, matching the per-item rule.
      If vNFe.Totais.ImpostosAprox.ValorImpostosAprox > 0 Then
        sXMLNFe.Append("<vTotTrib>" & FormataDecXml(vNFe.Totais.ImpostosAprox.ValorImpostosAprox, 2, False) & "</vTotTrib>")
      End If
      sXMLNFe.Append("</ICMSTot>")

      ' Retenções de tributos federais
      If vNFe.Totais.Retidos.ValorRetCOFINS > 0 Or vNFe.Totais.Retidos.ValorRetPIS > 0 Then
        ' retTrib appears when either retained PIS or COFINS is positive, and each inner tag only
        ' when its own value is positive.
        sXMLNFe.Append("<retTrib>")
        If vNFe.Totais.Retidos.ValorRetPIS > 0 Then
          sXMLNFe.Append("<vRetPIS>")
          sXMLNFe.Append(FormataDecXml(vNFe.Totais.Retidos.ValorRetPIS, 2, False))
          sXMLNFe.Append("</vRetPIS>")
        End If
        If vNFe.Totais.Retidos.ValorRetCOFINS > 0 Then
          sXMLNFe.Append("<vRetCOFINS>")
          sXMLNFe.Append(FormataDecXml(vNFe.Totais.Retidos.ValorRetCOFINS, 2, False))
          sXMLNFe.Append("</vRetCOFINS>")
        End If
        sXMLNFe.Append("</retTrib>")
      End If
      sXMLNFe.Append("</total>")

      ' Informações de transportes
      sXMLNFe.Append("<transp>")
      ' modFrete is the numeric TiposFretes value; for example, SemFrete writes 9.
      sXMLNFe.Append("<modFrete>" & CStr(vNFe.Transp.TipoFrete) & "</modFrete>")
      ' transporta is written only for a non-blank carrier name. The document inside it is
      ' optional, and TipoPF picks CPF or CNPJ.
      If Trim(vNFe.Transp.Nome) <> String.Empty Then
        sXMLNFe.Append("<transporta>")

        If Trim(vNFe.Transp.DOC1) <> String.Empty Then
          If vNFe.Transp.TipoPF Then
            sXMLNFe.Append("<CPF>" & vNFe.Transp.DOC1 & "</CPF>")
          Else
            sXMLNFe.Append("<CNPJ>" & vNFe.Transp.DOC1 & "</CNPJ>")
          End If
        End If

        sXMLNFe.Append("<xNome>" & RemoveAcentos(vNFe.Transp.Nome, False, False, False, False) & "</xNome>")
        If Trim(vNFe.Transp.IE) <> String.Empty Then
          sXMLNFe.Append("<IE>" & vNFe.Transp.IE & "</IE>")
        End If
        ' Address, city and UF are each trimmed, with RemoveAcentos applied to the first two, and
        ' left out when empty.
        sTmp = Trim(RemoveAcentos(vNFe.Transp.Endereco, False, False, False, False))
        If sTmp <> String.Empty Then
          sXMLNFe.Append("<xEnder>" & sTmp & "</xEnder>")
        End If
        sTmp = Trim(RemoveAcentos(vNFe.Transp.Cidade, False, False, False, False))
        If sTmp <> String.Empty Then
          sXMLNFe.Append("<xMun>" & sTmp & "</xMun>")
        End If
        sTmp = Trim(vNFe.Transp.UF)
        If sTmp <> String.Empty Then
          sXMLNFe.Append("<UF>" & sTmp & "</UF>")
        End If
        sXMLNFe.Append("</transporta>")
      End If
      ' veicTransp appears when either the plate or its UF is non-blank, and each is uppercased
      ' and trimmed.
      If Trim(UCase(vNFe.Transp.Placa)) <> String.Empty Or Trim(UCase(vNFe.Transp.PlacaUF)) <> String.Empty Then
        sXMLNFe.Append("<veicTransp>")
        sTmp = Trim(UCase(vNFe.Transp.Placa))
        If sTmp <> String.Empty Then
          sXMLNFe.Append("<placa>" & sTmp & "</placa>")
        End If
        sTmp = Trim(UCase(vNFe.Transp.PlacaUF))
        If sTmp <> String.Empty Then
          sXMLNFe.Append("<UF>" & sTmp & "</UF>")
        End If
        sXMLNFe.Append("</veicTransp>")
      End If
      ' One vol group is always written, even with a zero quantity and zero weights.
      sXMLNFe.Append("<vol>")
      sXMLNFe.Append("<qVol>" & CStr(vNFe.Transp.VolQuantidade) & "</qVol>")
      sTmp = Trim(RemoveAcentos(vNFe.Transp.VolEspecie, False, False, False, False))
      If sTmp <> String.Empty Then
        sXMLNFe.Append("<esp>" & sTmp & "</esp>")
      End If
      sTmp = Trim(RemoveAcentos(vNFe.Transp.VolMarca, False, False, False, False))
      If sTmp <> String.Empty Then
        sXMLNFe.Append("<marca>" & sTmp & "</marca>")
      End If
      sTmp = Trim(RemoveAcentos(vNFe.Transp.VolSerie, False, False, False, False))
      If sTmp <> String.Empty Then
        sXMLNFe.Append("<nVol>" & sTmp & "</nVol>")
      End If
      ' Weights use precision 3.
      sXMLNFe.Append("<pesoL>" & FormataDecXml(vNFe.Transp.VolPesoLiquido, 3, False) & "</pesoL>")
      sXMLNFe.Append("<pesoB>" & FormataDecXml(vNFe.Transp.VolPesoBruto, 3, False) & "</pesoB>")
      sXMLNFe.Append("</vol>")
      sXMLNFe.Append("</transp>")

      ' COBRANÇA
      If vNFe.Cabecalho.TipoXmlNFe <> TiposNFe.NFCe AndAlso vNFe.Cobranca.TotalDuplicatas > 0 Then
        ' cobr is written only for documents other than NFC-e that have at least one duplicate.
        ' With no duplicates, a filled Fatura is dropped as well.
        sXMLNFe.Append("<cobr>")
        If Not String.IsNullOrWhiteSpace(vNFe.Cobranca.Fatura.Fatura) Then
          sXMLNFe.Append("<fat>")
          sXMLNFe.Append("<nFat>" & vNFe.Cobranca.Fatura.Fatura & "</nFat>")
          ' The emitter UF comes from CodigoUF through RetornaUFPeloCodigoIBGE. For "SP" only
          ' vOrig is written; for any other UF a zero vDesc follows it.
          sTmp = RetornaUFPeloCodigoIBGE(vNFe.Cabecalho.CodigoUF)
          If sTmp = "SP" Then
            sXMLNFe.Append("<vOrig>" & FormataDecXml(vNFe.Cobranca.Fatura.ValorTotal, 2, False) & "</vOrig>")
          Else ' Retirar quando o desconto na nota vir a ser considerado.
            sXMLNFe.Append("<vOrig>" & FormataDecXml(vNFe.Cobranca.Fatura.ValorTotal, 2, False) & "</vOrig>")
            sXMLNFe.Append("<vDesc>" & FormataDecXml(0, 2, False) & "</vDesc>")
          End If
          ' vLiq repeats the fatura total, so vOrig and vLiq are always equal here.
          sXMLNFe.Append("<vLiq>" & FormataDecXml(vNFe.Cobranca.Fatura.ValorTotal, 2, False) & "</vLiq>")
          sXMLNFe.Append("</fat>")
        End If
        ' Reuses idDet and iterates TotalDuplicatas entries of Duplicatas, so the count must not
        ' exceed the array length.
        For idDet = 0 To vNFe.Cobranca.TotalDuplicatas - 1
          sXMLNFe.Append("<dup>")
          ' Each flagged duplicate overwrites the index, so with duplicates 0 and 2 flagged, 2 is
          ' kept.
          If vNFe.Cobranca.Duplicatas(idDet).ContraApresentacao Then nDuplicatas_ContraApresentacao = idDet
          sXMLNFe.Append("<nDup>" & vNFe.Cobranca.Duplicatas(idDet).Duplicata & "</nDup>")
          ' The due date uses Formata_Data in American format, with the slashes replaced by
          ' hyphens.
          sXMLNFe.Append("<dVenc>" & Formata_Data(vNFe.Cobranca.Duplicatas(idDet).Vcto, FormatoDatas.FormatoAmericano).Replace("/"c, "-"c) & "</dVenc>")
          sXMLNFe.Append("<vDup>" & FormataDecXml(vNFe.Cobranca.Duplicatas(idDet).Valor, 2, False) & "</vDup>")
          sXMLNFe.Append("</dup>")
        Next
        sXMLNFe.Append("</cobr>")
      End If

      ' True when there is neither an entry payment nor a duplicate, or when the note's purpose is
      ' Ajuste (3) or Devolucao (4). In the NF-e branch this replaces the whole payment breakdown
      ' with a single zero-valued tPag 90.
      Dim bIgnorarFinanceiro As Boolean = (vNFe.Cobranca.ValorEntrada <= 0 AndAlso vNFe.Cobranca.TotalDuplicatas <= 0) OrElse (vNFe.Cabecalho.FinalidadeNF = EstruturaNFe.NFETiposFinalidades.NFETipoFinalidadesAjuste OrElse vNFe.Cabecalho.FinalidadeNF = EstruturaNFe.NFETiposFinalidades.NFETipoFinalidadesDevolucao)
      ' NT1078-2012_v102 - Formas de pagamento da NFC-e
      If vNFe.Cabecalho.TipoXmlNFe = TiposNFe.NFCe Then
        ' An NFC-e without payment entries gets no pag element at all.
        If vNFe.Cabecalho.FormasPgto IsNot Nothing AndAlso vNFe.Cabecalho.FormasPgto.Length > 0 Then
          sXMLNFe.Append("<pag>")
          For Each NFCeFormPgto In vNFe.Cabecalho.FormasPgto
            ' Entries left as Padrao (0) are skipped, so a list holding only Padrao entries writes
            ' an empty pag.
            If NFCeFormPgto.FormaPgto <> EstruturaNFe.NFCeOpcoesFormasPgto.Padrao Then
              sXMLNFe.Append("<detPag>")
              ' tPag is the enum's numeric value passed through ImpZeros with width 2; for
              ' example, Cartao_Credito writes from 3 and BoletoBancario from 15.
              sXMLNFe.Append("<tPag>" & ImpZeros(CStr(NFCeFormPgto.FormaPgto), 2, False, True, False) & "</tPag>")
              sXMLNFe.Append("<vPag>" & FormataDecXml(NFCeFormPgto.Valor, 2, False) & "</vPag>")
              If (NFCeFormPgto.FormaPgto = EstruturaNFe.NFCeOpcoesFormasPgto.Cartao_Credito) OrElse (NFCeFormPgto.FormaPgto = EstruturaNFe.NFCeOpcoesFormasPgto.Cartao_Debito) Then
                ' Credit and debit card payments add an empty card element and nothing else.
                sXMLNFe.Append("<card/>") ' Grupo de Cartões
              End If
              sXMLNFe.Append("</detPag>")
            End If
          Next
          ' ValorTroco is computed twice, once for the test and once for the value; it sums every
          ' entry, including those skipped as Padrao above.
          If vNFe.ValorTroco() > 0 Then
            sXMLNFe.Append("<vTroco>" & FormataDecXml(vNFe.ValorTroco(), 2, False) & "</vTroco>")
          End If
          sXMLNFe.Append("</pag>")
        End If
      Else
        ' A document other than NFC-e always gets a pag element.
        sXMLNFe.Append("<pag>")
        If bIgnorarFinanceiro Then 'Se é devolucao ou ajustes não enviar vlrNF o Vunit determina valor
          sXMLNFe.Append("<detPag>")
          sXMLNFe.Append("<tPag>90</tPag>") 'Sem pagamento
          sXMLNFe.Append("<vPag>" & FormataDecXml(0, 2, False) & "</vPag>")
          sXMLNFe.Append("</detPag>")
        Else
          ' A positive entry payment becomes its own detPag with tPag 15.
          If vNFe.Cobranca.ValorEntrada > 0 Then
            sXMLNFe.Append("<detPag>")
            sXMLNFe.Append("<tPag>15</tPag>")
            sXMLNFe.Append("<vPag>" & FormataDecXml(vNFe.Cobranca.ValorEntrada, 2, False) & "</vPag>")
            sXMLNFe.Append("</detPag>")
          End If
          ' The fatura total is sent under the first FormasPgto entry's code, or under 99 when
          ' there is no entry list.
          If vNFe.Cobranca.Fatura.ValorTotal > 0 Then 'Envia prioritariamente a fatura e no caso de mais de uma forma de pgto envia 99
            sXMLNFe.Append("<detPag>")
            Dim CodPg As Integer = 99
            If vNFe.Cabecalho.FormasPgto IsNot Nothing AndAlso vNFe.Cabecalho.FormasPgto.Length > 0 Then CodPg = CInt(vNFe.Cabecalho.FormasPgto(0).FormaPgto)
            sXMLNFe.Append("<tPag>" & ImpZeros(CStr(CodPg), 2, False, True, False) & "</tPag>")
            sXMLNFe.Append("<vPag>" & FormataDecXml(vNFe.Cobranca.Fatura.ValorTotal, 2, False) & "</vPag>")
            sXMLNFe.Append("</detPag>")
          End If
          ' Balances the payments against vNF. For example, with an entry of 100, a fatura of 400
          ' and a total of 600, the sum 500 is short and an extra zero-valued tPag 90 is added.
          ' With a total of 450, the excess of 50 is sent as tPag 15.
          Dim ValorDups As Double = vNFe.Cobranca.Fatura.ValorTotal + vNFe.Cobranca.ValorEntrada
          If vNFe.Totais.ValorTotalNF > ValorDups Then
            sXMLNFe.Append("<detPag>")
            sXMLNFe.Append("<tPag>90</tPag>") 'Sem pagamento
            sXMLNFe.Append("<vPag>" & FormataDecXml(0, 2, False) & "</vPag>")
            sXMLNFe.Append("</detPag>")
          ElseIf vNFe.Totais.ValorTotalNF < ValorDups Then
            sXMLNFe.Append("<detPag>")
            sXMLNFe.Append("<tPag>15</tPag>")
            sXMLNFe.Append("<vPag>" & FormataDecXml(ValorDups - vNFe.Totais.ValorTotalNF, 2, False) & "</vPag>")
            sXMLNFe.Append("</detPag>")
          End If
        End If
        sXMLNFe.Append("</pag>")
      End If

      ' Informações adicionais de interesse do fisco e do contribuinte
      sXMLNFe.Append("<infAdic>")
      ' infAdFisco and infCpl are always written, even when empty, after Trim and RemoveAcentos.
      sTmp = Trim(RemoveAcentos(vNFe.Cabecalho.Info.ObsFisco, False, False, False, False))
      sXMLNFe.Append("<infAdFisco>" & If(sTmp = String.Empty, "", sTmp) & "</infAdFisco>")
      sTmp = Trim(RemoveAcentos(vNFe.Cabecalho.Info.Obs, False, False, False, False))
      sXMLNFe.Append("<infCpl>" & If(sTmp = String.Empty, "", sTmp) & "</infCpl>")
      ' The first obsCont, when present, carries the index of the last ContraApresentacao
      ' duplicate as text.
      If nDuplicatas_ContraApresentacao >= 0 Then
        sXMLNFe.Append("<obsCont>")
        sXMLNFe.Append("<xTexto>" & CStr(nDuplicatas_ContraApresentacao) & "</xTexto>")
        sXMLNFe.Append("</obsCont>")
      End If

      ' Email do emitente visualizado pelo tomador, conforme NT2012.006_v1.10
      If Trim(vNFe.Emitente.Email) <> String.Empty Then
        ' Each obsCont that follows is independent and added only when its source is filled:
        ' emitter e-mail, a positive Terceiro.Codigo, and the approximate-tax source and info
        ' texts.
        sXMLNFe.Append("<obsCont>")
        sXMLNFe.Append("<xTexto>" & vNFe.Emitente.Email & "</xTexto>")
        sXMLNFe.Append("</obsCont>")
      End If

      If vNFe.Terceiro.Codigo > 0 Then
        sXMLNFe.Append("<obsCont>")
        sXMLNFe.Append("<xTexto>" & CStr(vNFe.Terceiro.Codigo) & "</xTexto>")
        sXMLNFe.Append("</obsCont>")
      End If

      If Trim(vNFe.Totais.ImpostosAprox.FonteImpostosAprox) <> String.Empty Then
        sXMLNFe.Append("<obsCont>")
        sXMLNFe.Append("<xTexto>" & vNFe.Totais.ImpostosAprox.FonteImpostosAprox & "</xTexto>")
        sXMLNFe.Append("</obsCont>")
      End If

      If Trim(vNFe.Totais.ImpostosAprox.InfoImpostosAprox) <> String.Empty Then
        sXMLNFe.Append("<obsCont>")
        sXMLNFe.Append("<xTexto>" & vNFe.Totais.ImpostosAprox.InfoImpostosAprox & "</xTexto>")
        sXMLNFe.Append("</obsCont>")
      End If

      ' A positive entry payment is also repeated in an obsCont, using the same precision 2
      ' formatting.
      If vNFe.Cobranca.ValorEntrada > 0 Then
        sXMLNFe.Append("<obsCont>")
        sXMLNFe.Append("<xTexto>" & FormataDecXml(vNFe.Cobranca.ValorEntrada, 2, False) & "</xTexto>")
        sXMLNFe.Append("</obsCont>")
      End If

      ' Exportação: informa a UF e a cidade de origem da mercadoria
      If Not vNFe.Cabecalho.TipoEntrada And Not vNFe.Cabecalho.NFImportacao And UCase(vNFe.Terceiro.Endereco.UF) = "EX" Then
        ' Outgoing, non-import notes to UF "EX" get a fixed text naming the emitter's UF and city.
        ' Both are inserted raw, and the text is split across two Append calls.
        sXMLNFe.Append("<obsCont>")
        sXMLNFe.Append("<xTexto>MERCADORIA NAO CIRCULOU NO BRASIL -ESTADO ORIGEM MERCADORIA UF :" & vNFe.Emitente.Endereco.UF & " ")
        sXMLNFe.Append("  Cidade: " & vNFe.Emitente.Endereco.Cidade & "</xTexto>")
        sXMLNFe.Append("</obsCont>")
      End If

      sXMLNFe.Append("</infAdic>")

      ' RetornaTextoPadraoInfAdic receives the key and the emitter UF. Its text is placed after
      ' infAdic and inside infNFe, and only when it is not blank.
      Dim sTextoPadraoNet As String = RetornaTextoPadraoInfAdic(vNFe.Cabecalho.Info.ChaveNFe, vNFe.Emitente.Endereco.UF)
      If Not String.IsNullOrWhiteSpace(sTextoPadraoNet) Then
        sXMLNFe.Append(sTextoPadraoNet)
      End If

      sXMLNFe.Append("</infNFe>")
      sXMLNFe.Append("</NFe>")

      sTmp = sXMLNFe.ToString
      ' The builder is released before validation because only the string is needed from here on.
      sXMLNFe = Nothing
      ' Validation runs in two stages: the generic check first, and the NF-e check only if the
      ' generic one passes. A failure at either stage empties the result, and both stages receive
      ' the same ByRef sErrosRetorno.
      If Not ValidaNFe.ValidarXML_Generico(sTmp, sErrosRetorno, False) Then
        sTmp = String.Empty
      Else
        If Not ValidaNFe.ValidarXML_NFe(sTmp, sErrosRetorno, False, ValidaNFe.TiposXmlNFeValidar.Generico) Then
          sTmp = String.Empty
        End If
      End If
      Return sTmp
    End Function
    ''' <summary>
    ''' Builds an RPS document inside an infNFe wrapper with version 2.00 and an empty Id, from the
    ''' same NFeNotaFiscal. Service data comes from each item's Servico and ISSQN fields, and totals
    ''' from Totais.ISSQN and Totais.Retidos. Values are written verbatim. The caller's
    ''' Cabecalho.Processo is overwritten. The result is String.Empty when either ValidaNFe stage
    ''' fails, with messages in sErrosRetorno.
    ''' </summary>
    Public Shared Function GeraXmlNFSe(ByRef vNFe As EstruturaNFe.NFeNotaFiscal, Optional ByRef sErrosRetorno As String = "") As String
      ' Starts from ToCabecalho alone; unlike GerarXmlNFe, ToId is not appended.
      Dim XMLNFe As New StringBuilder(ToCabecalho)
      Dim sTmp As String = String.Empty
      Dim I As Integer
      ' Regime code written to Regime_Especial_Tributacao, derived from EmpresaNoSimples below.
      Dim iCRT As Integer = 0

      XMLNFe.Append("<infNFe versao=" & Chr(34) & "2.00" & Chr(34) & " Id=" & Chr(34) & Chr(34) & ">")

      XMLNFe.Append("<Rps>")
      XMLNFe.Append("<Identificacao>")
      ' Identificacao/Numero uses CodigoNF through ImpZeros with width 9, while Numero_RPS uses
      ' NumeroNF.
      XMLNFe.Append("<Numero>" & ImpZeros(CStr(vNFe.Cabecalho.CodigoNF), 9, False, True, False) & "</Numero>")
      XMLNFe.Append("</Identificacao>")

      XMLNFe.Append("<serie>" & UCase(Trim(vNFe.Cabecalho.SerieNF)) & "</serie>")
      XMLNFe.Append("<Numero_RPS>" & CStr(vNFe.Cabecalho.NumeroNF) & "</Numero_RPS>")
      ' The emission date has no time part here; the hour is written separately below.
      XMLNFe.Append("<Data_Emissao>" & Formata_Data(vNFe.Cabecalho.DataEmissao, FormatoDatas.FormatoAmericano).Replace("/"c, "-"c) & "</Data_Emissao>")
      ' Hora_Emissao is taken from EmbarqueHora through Formata_Hora, not from HoraEmissao. A
      ' blank value writes a self-closing element.
      If Trim(vNFe.Cabecalho.EmbarqueHora) <> String.Empty Then
        XMLNFe.Append("<Hora_Emissao>" & Formata_Hora(Trim(vNFe.Cabecalho.EmbarqueHora), False) & "</Hora_Emissao>")
      Else
        XMLNFe.Append("<Hora_Emissao />")
      End If
      XMLNFe.Append("<tpNF>" & CStr(If(vNFe.Cabecalho.TipoEntrada, 0, 1)) & "</tpNF>")

      ' refNF carries this note's own key.
      XMLNFe.Append("<refNF>" & vNFe.Cabecalho.Info.ChaveNFe & "</refNF>")

      ' tpImp is clamped to the range Retrato (1) to Paisagem (2). For example, NFCe (4) and
      ' SemDANFE (0) both become 1.
      XMLNFe.Append("<tpImp>" & CStr(If(vNFe.Cabecalho.TipoImpressao < EstruturaNFe.NFeTiposImpressao.NFeTipoImpressaoRetrato Or vNFe.Cabecalho.TipoImpressao > EstruturaNFe.NFeTiposImpressao.NFeTipoImpressaoPaisagem, EstruturaNFe.NFeTiposImpressao.NFeTipoImpressaoRetrato, vNFe.Cabecalho.TipoImpressao)) & "</tpImp>")
      ' Only Normal emission sends SEND_YES; every contingency type sends SEND_NO.
      XMLNFe.Append("<tpEmis>" & If(vNFe.Cabecalho.TipoEmissao = EstruturaNFe.NFeTiposEmissao.NFeTipoEmissaoNormal, "SEND_YES", "SEND_NO") & "</tpEmis>")
      ' Canhoto 1 is written only for a note whose SituacaoNF is Cancelada.
      If vNFe.Cabecalho.Info.SituacaoNF = EstruturaNFe.NFeSituacaoNF.NFeSituacaoCancelada Then
        XMLNFe.Append("<Canhoto>1</Canhoto>")
      End If
      XMLNFe.Append("<Data_Prevista></Data_Prevista>")

      XMLNFe.Append("<Ambiente>" & CStr(vNFe.Cabecalho.TipoAmbiente) & "</Ambiente>")
      ' Processo is forced on the caller's structure, as in GerarXmlNFe, but it is not written
      ' into this XML.
      vNFe.Cabecalho.Processo = EstruturaNFe.NFETiposProcessosEmissao.NFETipoProcessosEmissaoAplicContrib
      XMLNFe.Append("<Codigo_Aplicacao>0</Codigo_Aplicacao>")
      XMLNFe.Append("<Situacao_RPS>N</Situacao_RPS>")

      XMLNFe.Append("<Prestador>")

      XMLNFe.Append("<Codigo_Prestador>1</Codigo_Prestador>")
      ' The provider document is always tagged CNPJ, whatever TipoPF says.
      XMLNFe.Append("<CNPJ>" & vNFe.Emitente.DOC1 & "</CNPJ>")
      XMLNFe.Append("<xNome>" & RemoveAcentos(vNFe.Emitente.Nome, False, False, False, False) & "</xNome>")
      XMLNFe.Append("<IM>" & RemoveAcentos(vNFe.Emitente.IM, False, False, False, False) & "</IM>")
      XMLNFe.Append("<email>" & vNFe.Emitente.Email & "</email>")
      ' Closes Prestador and opens Endereco_Prestador in one Append. The provider's phone and IE
      ' therefore come after the address, outside both elements.
      XMLNFe.Append("</Prestador><Endereco_Prestador>")

      XMLNFe.Append("<xLgr>" & RemoveAcentos(vNFe.Emitente.Endereco.Rua, False, False, False, False) & "</xLgr>")
      XMLNFe.Append("<nro>" & If(Trim(vNFe.Emitente.Endereco.Numero) = String.Empty, "", Trim(vNFe.Emitente.Endereco.Numero)) & "</nro>")
      If Trim(vNFe.Emitente.Endereco.Complemento) <> String.Empty Then
        XMLNFe.Append("<xCpl>" & vNFe.Emitente.Endereco.Complemento & "</xCpl>")
      End If
      XMLNFe.Append("<xBairro>" & RemoveAcentos(If(Trim(vNFe.Emitente.Endereco.Bairro) = String.Empty, "CENTRO", vNFe.Emitente.Endereco.Bairro), False, False, False, False) & "</xBairro>")
      ' cMun passes the numeric IBGE code through RemoveAcentos after CStr.
      XMLNFe.Append("<cMun>" & RemoveAcentos(CStr(vNFe.Emitente.Endereco.CidadeIBGE), False, False, False, False) & "</cMun>")
      XMLNFe.Append("<xMun>" & RemoveAcentos(vNFe.Emitente.Endereco.Cidade, False, False, False, False) & "</xMun>")
      XMLNFe.Append("<UF>" & vNFe.Emitente.Endereco.UF & "</UF>")
      XMLNFe.Append("<CEP>" & vNFe.Emitente.Endereco.CEP & "</CEP>")
      XMLNFe.Append("<cPais>" & CStr(vNFe.Emitente.Endereco.PaisBACEN) & "</cPais>")
      XMLNFe.Append("<xPais>" & RemoveAcentos(vNFe.Emitente.Endereco.Pais, False, False, False, False) & "</xPais>")
      XMLNFe.Append("</Endereco_Prestador>")

      XMLNFe.Append("<fone>" & vNFe.Emitente.Endereco.Fone & "</fone>")
      If Trim(vNFe.Emitente.IE) <> String.Empty Then
        XMLNFe.Append("<IE>" & vNFe.Emitente.IE & "</IE>")
      End If

      ' Simples maps to 1. SimplesExcedido, Normal and an unset value of 0 all map to 3.
      Select Case vNFe.EmpresaNoSimples
        Case EstruturaNFe.NFeSituacaoTributEmit.NFeSibTribEmitSimples
          iCRT = 1
        Case EstruturaNFe.NFeSituacaoTributEmit.NFeSibTribEmitSimplesExcedido
          iCRT = 3
        Case Else
          iCRT = 3
      End Select
      XMLNFe.Append("<Regime_Especial_Tributacao>" & CStr(iCRT) & "</Regime_Especial_Tributacao>")
      XMLNFe.Append("<Tomador>")
      XMLNFe.Append("<Tipo_Doc_Tomador>")
      ' The customer document is tagged CPF or CNPJ according to TipoPF, inside Tipo_Doc_Tomador.
      If vNFe.Terceiro.TipoPF Then
        XMLNFe.Append("<CPF>" & vNFe.Terceiro.DOC1 & "</CPF>")
      Else
        XMLNFe.Append("<CNPJ>" & vNFe.Terceiro.DOC1 & "</CNPJ>")
      End If
      XMLNFe.Append("</Tipo_Doc_Tomador>")
      XMLNFe.Append("<xNome>" & vNFe.Terceiro.Nome & "</xNome>")
      ' The customer's address is also wrapped in an element named Endereco_Prestador.
      XMLNFe.Append("<Endereco_Prestador>")
      XMLNFe.Append("<xLgr>" & RemoveAcentos(vNFe.Terceiro.Endereco.Rua, False, False, False, False) & "</xLgr>")
      ' nro is left out for a blank number or for "SN" in any letter case after trimming.
      If Trim(vNFe.Terceiro.Endereco.Numero) <> String.Empty AndAlso UCase(Trim(vNFe.Terceiro.Endereco.Numero)) <> "SN" Then
        XMLNFe.Append("<nro>" & Trim(vNFe.Terceiro.Endereco.Numero) & "</nro>")
      End If
      If Trim(vNFe.Terceiro.Endereco.Complemento) <> String.Empty Then
        XMLNFe.Append("<xCpl>" & vNFe.Terceiro.Endereco.Complemento & "</xCpl>")
      End If
      XMLNFe.Append("<xBairro>" & RemoveAcentos(If(Trim(vNFe.Terceiro.Endereco.Bairro) = String.Empty, "CENTRO", vNFe.Terceiro.Endereco.Bairro), False, False, False, False) & "</xBairro>")
      XMLNFe.Append("<cMun>" & CStr(vNFe.Terceiro.Endereco.CidadeIBGE) & "</cMun>")
      XMLNFe.Append("<xMun>" & RemoveAcentos(vNFe.Terceiro.Endereco.Cidade, False, False, False, False) & "</xMun>")
      XMLNFe.Append("<UF>" & vNFe.Terceiro.Endereco.UF & "</UF>")
      XMLNFe.Append("<CEP>" & vNFe.Terceiro.Endereco.CEP & "</CEP>")
      XMLNFe.Append("<cPais>" & CStr(vNFe.Terceiro.Endereco.PaisBACEN) & "</cPais>")
      XMLNFe.Append("<xPais>" & RemoveAcentos(vNFe.Terceiro.Endereco.Pais, False, False, False, False) & "</xPais>")

      XMLNFe.Append("</Endereco_Prestador>")

      ' The customer e-mail is written as stored, without lowercasing.
      If Trim(vNFe.Terceiro.Email) <> String.Empty Then XMLNFe.Append("<email>" & vNFe.Terceiro.Email & "</email>")

      If Trim(vNFe.Terceiro.IE) <> String.Empty Then
        XMLNFe.Append("<IE>" & vNFe.Terceiro.IE & "</IE>")
      End If
      If Trim(vNFe.Terceiro.IM) <> String.Empty Then
        XMLNFe.Append("<IM>" & vNFe.Terceiro.IM & "</IM>")
      End If

      If Trim(vNFe.Terceiro.Endereco.Fone) <> String.Empty Then
        XMLNFe.Append("<fone>" & vNFe.Terceiro.Endereco.Fone & "</fone>")
      End If
      XMLNFe.Append("</Tomador>")

      ' Transportador is written only for a non-blank carrier name; the inner fields are each
      ' optional.
      If Trim(vNFe.Transp.Nome) <> String.Empty Then
        XMLNFe.Append("<Transportador>")
        XMLNFe.Append("<Razao_Social>" & RemoveAcentos(vNFe.Transp.Nome, False, False, False, False) & "</Razao_Social>")
        If Trim(vNFe.Transp.DOC1) <> String.Empty Then
          If vNFe.Transp.TipoPF Then
            XMLNFe.Append("<CNPJ>" & vNFe.Transp.DOC1 & "</CNPJ>")
          Else
            XMLNFe.Append("<CNPJ>" & vNFe.Transp.DOC1 & "</CNPJ>")
          End If
        End If
        If Trim(vNFe.Transp.IE) <> String.Empty Then
          XMLNFe.Append("<InscricaoEstadual>" & vNFe.Transp.IE & "</InscricaoEstadual>")
        End If
        sTmp = Trim(RemoveAcentos(vNFe.Transp.Placa, False, False, False, False))
        If sTmp <> String.Empty Then
          XMLNFe.Append("<Modalidade>" & sTmp & "</Modalidade>")
        End If
        sTmp = Trim(RemoveAcentos(vNFe.Transp.Endereco, False, False, False, False))
        If sTmp <> String.Empty Then
          XMLNFe.Append("<Endereco>" & sTmp & "</Endereco>")
        End If
        sTmp = Trim(RemoveAcentos(vNFe.Transp.Cidade, False, False, False, False))
        If sTmp <> String.Empty Then
          XMLNFe.Append("<Cidade>" & sTmp & "</Cidade>")
        End If
        sTmp = Trim(vNFe.Transp.UF)
        If sTmp <> String.Empty Then
          XMLNFe.Append("<Estado>" & sTmp & "</Estado>")
        End If
        ' CIF_FOB keeps Emitente (0) and Terceiro (1) and maps every higher value to 0. For
        ' example, SemFrete (9) writes 0.
        XMLNFe.Append("<CIF_FOB>" & CStr(If(vNFe.Transp.TipoFrete > 1, EstruturaNFe.TiposFretes.Emitente, vNFe.Transp.TipoFrete)) & "</CIF_FOB>")
        XMLNFe.Append("</Transportador>")
      End If

      ' Each service item gets its own itens/lista pair, with a 1-based Item number.
      For I = 0 To vNFe.TotalProdutos - 1
        XMLNFe.Append("<itens><lista>")
        XMLNFe.Append("<Item>" & CStr(I + 1) & "</Item>")

        XMLNFe.Append("<Codigo_Servico>")
        ' Lista_Item_Servico holds Servico.CodigoMunicipal; CnaeTmp holds Servico.CodigoServico
        ' through ImpZeros with width 4.
        XMLNFe.Append("<Lista_Item_Servico>" & CStr(vNFe.ListaProdutos(I).Servico.CodigoMunicipal) & "</Lista_Item_Servico>")

        XMLNFe.Append("<CnaeTmp>" & ImpZeros(CStr(vNFe.ListaProdutos(I).Servico.CodigoServico), 4, False, True, False) & "</CnaeTmp></Codigo_Servico>")

        ' The description and complement are joined with a bare Chr(13), then passed through
        ' RemoveAcentos and trimmed.
        XMLNFe.Append("<Discriminacao>" & Trim(RemoveAcentos(vNFe.ListaProdutos(I).Produto.Descricao & Chr(13) & vNFe.ListaProdutos(I).Produto.Complemento, False, False, False, False)) & "</Discriminacao>")
        XMLNFe.Append("<CFOP>" & CStr(vNFe.Cabecalho.CodigoCidade) & "</CFOP>")
        ' Writes 1 when the customer's PaisBACEN equals 1058, and 2 for any other value.
        XMLNFe.Append("<TributacaoNoMunicipio>" & If(vNFe.Terceiro.Endereco.PaisBACEN = 1058, "1", "2") & "</TributacaoNoMunicipio>")
        XMLNFe.Append("<uTrib>" & vNFe.ListaProdutos(I).Produto.Unidade & "</uTrib>")
        ' Quantity and unit value use precision 2 here, whereas GerarXmlNFe uses 4.
        XMLNFe.Append("<qTrib>" & FormataDecXml(vNFe.ListaProdutos(I).Produto.Quantidade, 2, False) & "</qTrib>")
        XMLNFe.Append("<ValorUnitario>" & FormataDecXml(vNFe.ListaProdutos(I).Produto.ValorUnitario, 2, False) & "</ValorUnitario>")
        XMLNFe.Append("<ValorTotal>" & FormataDecXml(vNFe.ListaProdutos(I).Produto.ValorTotal, 2, False) & "</ValorTotal>")
        If vNFe.ListaProdutos(I).Produto.ValorDesconto > 0 Then
          XMLNFe.Append("<vDesc>" & FormataDecXml(vNFe.ListaProdutos(I).Produto.ValorDesconto, 2, False) & "</vDesc>")
        End If
        XMLNFe.Append("<ValorBaseCalculo>" & FormataDecXml(vNFe.ListaProdutos(I).Imposto.BaseISSQN, 2, False) & "</ValorBaseCalculo>")
        XMLNFe.Append("<AliquotaISSQN>" & FormataDecXml(vNFe.ListaProdutos(I).Imposto.PISSQN, 2, False) & "</AliquotaISSQN>")
        XMLNFe.Append("<ValorISSQN>" & FormataDecXml(vNFe.ListaProdutos(I).Imposto.ValorISSQN, 2, False) & "</ValorISSQN>")

        ' Each retention or deduction tag that follows is written only when its own value is
        ' greater than 0, so base, rate and value can appear independently.
        If vNFe.ListaProdutos(I).Servico.ValorBaseINSS > 0 Then
          XMLNFe.Append("<ValorDeducao>" & FormataDecXml(vNFe.ListaProdutos(I).Servico.ValorBaseINSS, 2, False) & "</ValorDeducao>")
        End If
        If vNFe.ListaProdutos(I).Servico.PercRetINSS > 0 Then
          XMLNFe.Append("<Valor_Pis>" & FormataDecXml(vNFe.ListaProdutos(I).Servico.PercRetINSS, 2, False) & "</Valor_Pis>")
        End If
        If vNFe.ListaProdutos(I).Servico.ValorRetINSS > 0 Then
          XMLNFe.Append("<ValorINSS>" & FormataDecXml(vNFe.ListaProdutos(I).Servico.ValorRetINSS, 2, False) & "</ValorINSS>")
        End If
        If vNFe.ListaProdutos(I).Servico.ValorReducaoBaseISSQN > 0 Then
          XMLNFe.Append("<Base_Deducao_Reducao>" & FormataDecXml(vNFe.ListaProdutos(I).Servico.ValorReducaoBaseISSQN, 2, False) & "</Base_Deducao_Reducao>")
        End If
        If vNFe.ListaProdutos(I).Servico.ValorBaseRetIR > 0 Then
          XMLNFe.Append("<BaseIR>" & FormataDecXml(vNFe.ListaProdutos(I).Servico.ValorBaseRetIR, 2, False) & "</BaseIR>")
        End If
        If vNFe.ListaProdutos(I).Servico.PercRetIR > 0 Then
          XMLNFe.Append("<Aliq_IR>" & FormataDecXml(vNFe.ListaProdutos(I).Servico.PercRetIR, 2, False) & "</Aliq_IR>")
        End If
        If vNFe.ListaProdutos(I).Servico.ValorRetIR > 0 Then
          XMLNFe.Append("<Valor_IR>" & FormataDecXml(vNFe.ListaProdutos(I).Servico.ValorRetIR, 2, False) & "</Valor_IR>")
        End If

        If vNFe.ListaProdutos(I).Servico.ValorBaseCOFINS > 0 Then
          XMLNFe.Append("<Base_Cofins>" & FormataDecXml(vNFe.ListaProdutos(I).Servico.ValorBaseCOFINS, 2, False) & "</Base_Cofins>")
        End If
        If vNFe.ListaProdutos(I).Servico.PercRetCOFINS > 0 Then
          XMLNFe.Append("<Aliq_Cofins>" & FormataDecXml(vNFe.ListaProdutos(I).Servico.PercRetCOFINS, 2, False) & "</Aliq_Cofins>")
        End If
        If vNFe.ListaProdutos(I).Servico.ValorRetCOFINS > 0 Then
          XMLNFe.Append("<vRetCOFINS>" & FormataDecXml(vNFe.ListaProdutos(I).Servico.ValorRetCOFINS, 2, False) & "</vRetCOFINS>")
        End If

        If vNFe.ListaProdutos(I).Servico.ValorBaseCSLL > 0 Then
          XMLNFe.Append("<BaseCsll>" & FormataDecXml(vNFe.ListaProdutos(I).Servico.ValorBaseCSLL, 2, False) & "</BaseCsll>")
        End If
        If vNFe.ListaProdutos(I).Servico.PercRetCSLL > 0 Then
          XMLNFe.Append("<AliqCsll>" & FormataDecXml(vNFe.ListaProdutos(I).Servico.PercRetCSLL, 2, False) & "</AliqCsll>")
        End If
        If vNFe.ListaProdutos(I).Servico.ValorRetCSLL > 0 Then
          XMLNFe.Append("<ValCsll>" & FormataDecXml(vNFe.ListaProdutos(I).Servico.ValorRetCSLL, 2, False) & "</ValCsll>")
        End If

        If vNFe.ListaProdutos(I).Servico.ValorBasePIS > 0 Then
          XMLNFe.Append("<BasePis>" & FormataDecXml(vNFe.ListaProdutos(I).Servico.ValorBasePIS, 2, False) & "</BasePis>")
        End If
        If vNFe.ListaProdutos(I).Servico.PercRetPIS > 0 Then
          XMLNFe.Append("<AliqPis>" & FormataDecXml(vNFe.ListaProdutos(I).Servico.PercRetPIS, 2, False) & "</AliqPis>")
        End If
        If vNFe.ListaProdutos(I).Servico.ValorRetPIS > 0 Then
          XMLNFe.Append("<ValorPis>" & FormataDecXml(vNFe.ListaProdutos(I).Servico.ValorRetPIS, 2, False) & "</ValorPis>")
        End If

        ' Condicional is always 2.
        XMLNFe.Append("<Condicional>2</Condicional>")

        ' Iss_Retido_Fonte appears only with a positive retained ISS value. Valor_Retencao is
        ' always inside it, while the reduction, base and rate are each optional.
        If vNFe.ListaProdutos(I).Servico.ValorISSQN_ST > 0 Then
          XMLNFe.Append("<Iss_Retido_Fonte >")
          If vNFe.ListaProdutos(I).Servico.ValorReducaoBaseISSQN_ST > 0 Then
            XMLNFe.Append("<Base_Deducao_Reducao>" & FormataDecXml(vNFe.ListaProdutos(I).Servico.ValorReducaoBaseISSQN_ST, 2, False) & "</Base_Deducao_Reducao>")
          End If
          If vNFe.ListaProdutos(I).Servico.ValorBaseISSQN_ST > 0 Then
            XMLNFe.Append("<vBCST>" & FormataDecXml(vNFe.ListaProdutos(I).Servico.ValorBaseISSQN_ST, 2, False) & "</vBCST>")
          End If
          If vNFe.ListaProdutos(I).Servico.PercISSQN_ST > 0 Then
            XMLNFe.Append("<Aliquota>" & FormataDecXml(vNFe.ListaProdutos(I).Servico.PercISSQN_ST, 2, False) & "</Aliquota>")
          End If
          XMLNFe.Append("<Valor_Retencao>" & FormataDecXml(vNFe.ListaProdutos(I).Servico.ValorISSQN_ST, 2, False) & "</Valor_Retencao>")
          XMLNFe.Append("</Iss_Retido_Fonte>")
        End If

        XMLNFe.Append("</lista></itens>")
      Next

      XMLNFe.Append("<total>")
      ' ValorTotal takes Totais.ISSQN.ValorServicos, not ValorTotalNF.
      XMLNFe.Append("<ValorTotal>" & FormataDecXml(vNFe.Totais.ISSQN.ValorServicos, 2, False) & "</ValorTotal>")
      XMLNFe.Append("<vDesc>" & FormataDecXml(vNFe.Totais.Desconto, 2, False) & "</vDesc>")
      ' ValorLiquido adds back the retentions and the retained ISS. For example, a total of 1000,
      ' with retentions 6.50 + 30 + 15 + 10 + 0 = 61.50 and retained ISS 20, gives 1081.50.
      XMLNFe.Append("<ValorLiquido>" & FormataDecXml(vNFe.Totais.ValorTotalNF + vNFe.Totais.Retidos.SomarRetidos() + vNFe.Totais.ISSQN.ValorISSQN_ST, 2, False) & "</ValorLiquido>")
      XMLNFe.Append("<Valor_Liquido_Nfse>" & FormataDecXml(vNFe.Totais.ValorTotalNF, 2, False) & "</Valor_Liquido_Nfse>")

      ' A fixed Valor_Pis of 0.00 is written alongside the separate ValorPis carrying the retained
      ' PIS total.
      XMLNFe.Append("<Valor_Pis>0.00</Valor_Pis>")
      XMLNFe.Append("<Valor_IR>" & FormataDecXml(vNFe.Totais.Retidos.ValorRetIR, 2, False) & "</Valor_IR>")
      XMLNFe.Append("<ValorPis>" & FormataDecXml(vNFe.Totais.Retidos.ValorRetPIS, 2, False) & "</ValorPis>")
      XMLNFe.Append("<vRetCOFINS>" & FormataDecXml(vNFe.Totais.Retidos.ValorRetCOFINS, 2, False) & "</vRetCOFINS>")
      XMLNFe.Append("<ValCsll>" & FormataDecXml(vNFe.Totais.Retidos.ValorRetCSLL, 2, False) & "</ValCsll>")
      XMLNFe.Append("<ValorINSS>" & FormataDecXml(vNFe.Totais.Retidos.ValorRetINSS, 2, False) & "</ValorINSS>")

      ' Aproveitamento, CondPagto and PorcentagemISS are fixed literals.
      XMLNFe.Append("<Aproveitamento>0.00</Aproveitamento>")

      ' Valor_Servico appears only with a positive fatura total.
      If vNFe.Cobranca.Fatura.ValorTotal > 0 Then
        XMLNFe.Append("<Valor_Servico>" & FormataDecXml(vNFe.Cobranca.Fatura.ValorTotal, 2, False) & "</Valor_Servico>")
      End If

      XMLNFe.Append("<CondPagto>05</CondPagto>")

      XMLNFe.Append("<ValorBaseCalculo>" & FormataDecXml(vNFe.Totais.ISSQN.ValorBaseISSQN, 2, False) & "</ValorBaseCalculo>")
      XMLNFe.Append("<ValorISSQN>" & FormataDecXml(vNFe.Totais.ISSQN.ValorISSQN, 2, False) & "</ValorISSQN>")
      ' Both retained-ISS totals are written only when the retained ISS value is positive.
      If vNFe.Totais.ISSQN.ValorISSQN_ST > 0 Then
        XMLNFe.Append("<Valor_Retencao_ISS>" & FormataDecXml(vNFe.Totais.ISSQN.ValorBaseISSQN_ST, 2, False) & "</Valor_Retencao_ISS>")
        XMLNFe.Append("<Exigibilidade_ISS_Retido>" & FormataDecXml(vNFe.Totais.ISSQN.ValorISSQN_ST, 2, False) & "</Exigibilidade_ISS_Retido>")
      End If

      XMLNFe.Append("<PorcentagemISS>100</PorcentagemISS>")
      XMLNFe.Append("</total>")

      ' Installments are numbered from 1, using the same count-driven loop as the NF-e cobr
      ' section.
      If vNFe.Cobranca.TotalDuplicatas > 0 Then
        XMLNFe.Append("<Parcelas>")
        For I = 0 To vNFe.Cobranca.TotalDuplicatas - 1
          XMLNFe.Append("<fat>")
          XMLNFe.Append("<Item>" & CStr(I + 1) & "</Item>")

          ' Dots are removed from the duplicate number, so "123.1" becomes "1231".
          XMLNFe.Append("<nFat>" & Replace(vNFe.Cobranca.Duplicatas(I).Duplicata, ".", "") & "</nFat>")
          XMLNFe.Append("<dVenc>" & Formata_Data(vNFe.Cobranca.Duplicatas(I).Vcto, FormatoDatas.FormatoAmericano).Replace("/"c, "-"c) & "</dVenc>")
          XMLNFe.Append("<ValorParcela>" & FormataDecXml(vNFe.Cobranca.Duplicatas(I).Valor, 2, False) & "</ValorParcela>")
          XMLNFe.Append("</fat>")
        Next
        XMLNFe.Append("</Parcelas>")
      End If

      XMLNFe.Append("<CodigoMunicipio>" & CStr(vNFe.Cabecalho.CodigoCidade) & "</CodigoMunicipio>")

      ' Joins the fiscal note and the free note with a CRLF, and appends the approximate-tax text
      ' from InfoValorImpostosAprox when that value is positive.
      sTmp = Trim(RemoveAcentos(vNFe.Cabecalho.Info.ObsFisco, False, False, False, False)) & vbCrLf & Trim(RemoveAcentos(vNFe.Cabecalho.Info.Obs, False, False, False, False))
      If vNFe.Totais.ImpostosAprox.ValorImpostosAprox > 0 Then
        sTmp = sTmp & vbCrLf & InfoValorImpostosAprox(vNFe.Totais.ImpostosAprox.FonteImpostosAprox, vNFe.Totais.ImpostosAprox.ValorImpostosAprox, vNFe.Totais.ImpostosAprox.InfoImpostosAprox, False)
      End If

      ' Repeats until no double CRLF remains, so three consecutive CRLFs end up as one.
      While sTmp.Contains(vbCrLf & vbCrLf)
        sTmp = Replace(sTmp, vbCrLf & vbCrLf, vbCrLf)
      End While
      ' Removes leading CRLFs two characters at a time. With an empty fiscal note and an Obs of
      ' "A", the text becomes just "A".
      While sTmp.StartsWith(vbCrLf)
        sTmp = Right(sTmp, Len(sTmp) - 2)
      End While
      If sTmp = vbCrLf Then sTmp = String.Empty
      ' Each remaining CRLF becomes a CR followed by the character reference for CR.
      sTmp = Replace(sTmp, vbCrLf, Chr(13) & "&#13;")
      ' The additional information is cut to its first 256 characters after the replacement.
      XMLNFe.Append("<infAdic>" & Left(If(sTmp = String.Empty, "", sTmp), 256) & "</infAdic>")

      XMLNFe.Append("</Rps></infNFe>")

      sTmp = XMLNFe.ToString
      XMLNFe = Nothing

      ' Same two-stage validation as GerarXmlNFe.
      If Not ValidaNFe.ValidarXML_Generico(sTmp, sErrosRetorno, False) Then
        sTmp = String.Empty
      Else
        If Not ValidaNFe.ValidarXML_NFe(sTmp, sErrosRetorno, False, ValidaNFe.TiposXmlNFeValidar.Generico) Then
          sTmp = String.Empty
        End If
      End If
      Return sTmp
    End Function

    ''' <summary>
    ''' The constructor does nothing; the builders are Shared and need no instance.
    ''' </summary>
    Sub New()
    End Sub

    ''' <summary>
    ''' Confirmation states of the recipient's manifestation. NFeSituacaoDesconhecida (-1) lies
    ''' outside the 0 to 4 range of the others.
    ''' </summary>
    Public Enum NFeSituacaoConfirmacao
      'ATENÇÃO: A sequência/valores abaixo são lidos do Banco de Dados.
      NFeDestSemManifestacao = 0
      NFeSituacaoDesconhecida = -1
      NFeDestConfirmada = 1
      NFeDestDesconhecida = 2
      NFeDestOpNaoRealizada = 3
      NfeDestCiencia = 4
    End Enum

    ''' <summary>
    ''' Only TipoCTe (for keyed references) and TipoNFP (for numbered ones) change the tags
    ''' GerarXmlNFe writes; the other values follow the default paths.
    ''' </summary>
    Public Enum NFeReferTipos
      TipoNFe = 0
      TipoNF = 1
      TipoNFP = 2
      TipoECF = 3
      TipoCTe = 4
    End Enum

    ''' <summary>
    ''' These values are written directly as CRT. 0 is not a member, and GerarXmlNFe maps it to
    ''' NFeSibTribEmitNormal; GeraXmlNFSe maps all but Simples to 3.
    ''' </summary>
    Public Enum NFeSituacaoTributEmit
      NFeSibTribEmitSimples = 1
      NFeSibTribEmitSimplesExcedido = 2
      NFeSibTribEmitNormal = 3
    End Enum

    ''' <summary>
    ''' Ajuste (3) and Devolucao (4) make GerarXmlNFe send a single zero-valued payment. Devolucao
    ''' combined with Simples also enables the returned-IPI path.
    ''' </summary>
    Public Enum NFETiposFinalidades
      NFETipoFinalidadesNormal = 1
      NFETipoFinalidadesComplementar = 2
      NFETipoFinalidadesAjuste = 3
      NFETipoFinalidadesDevolucao = 4
    End Enum

    ''' <summary>
    ''' Homologacao (2) with model 65 replaces the first item's description.
    ''' </summary>
    Public Enum NFETiposAmbientes
      NFETipoAmbientesProducao = 1
      NFETipoAmbientesHomologacao = 2
    End Enum

    ''' <summary>
    ''' The note as a value type. The builders take it ByRef so that the Processo assignment reaches
    ''' the caller. Copies share the arrays inside it, such as ListaProdutos and AutXml, because
    ''' arrays are reference types.
    ''' </summary>
    Public Structure NFeNotaFiscal
      ''' <summary>
      ''' True only when the emitter is Simples, the purpose is Devolucao, and at least one product
      ''' has both ValorIPI and PercDevolvido above 0 after rounding to 3 places. It scans the whole
      ''' ListaProdutos array, not just TotalProdutos entries.
      ''' </summary>
      Public Function DevolucaoSimplesComIPI() As Boolean
        If (Me.ListaProdutos Is Nothing) OrElse (Me.ListaProdutos.Length <= 0) Then Return False
        Dim bOK As Boolean = Me.EmpresaNoSimples = EstruturaNFe.NFeSituacaoTributEmit.NFeSibTribEmitSimples AndAlso Me.Cabecalho.FinalidadeNF = EstruturaNFe.NFETiposFinalidades.NFETipoFinalidadesDevolucao
        If Not bOK Then Return False
        For Each Produto As EstruturaNFe.NFeProdutosNF In Me.ListaProdutos
          ' Rounding decides tiny values; for example, a ValorIPI of 0.0004 rounds to 0 and does
          ' not count.
          If bOK AndAlso (Math.Round(Produto.Imposto.ValorIPI, 3) > 0 AndAlso Math.Round(Produto.Imposto.PercDevolvido, 3) > 0) Then Return True
        Next
        Return False
      End Function

      Public Function AlgunProdutoTemEAN() As Boolean
        'True se algum produto possui EAN
        'False se não encontrar EAN
        If (Me.ListaProdutos Is Nothing) OrElse (Me.ListaProdutos.Length <= 0) Then Return False
        ' Scans the whole array regardless of TotalProdutos; an EAN made only of spaces does not
        ' count.
        For Each Produto As EstruturaNFe.NFeProdutosNF In Me.ListaProdutos
          If Not String.IsNullOrWhiteSpace(Produto.Produto.EAN) Then Return True
        Next
        Return False
      End Function

      ''' <summary>
      ''' The change due on payments. For example, payments of 50 + 30 = 80 against a total of 72.50
      ''' give 7.50. A sum equal to or below the total gives 0, and so does an empty or Nothing
      ''' list.
      ''' </summary>
      Public Function ValorTroco() As Double
        If (Me.Cabecalho.FormasPgto Is Nothing) OrElse (Me.Cabecalho.FormasPgto.Length <= 0) Then Return 0
        ' Sums every entry's Valor, including entries left as Padrao, which GerarXmlNFe leaves out
        ' of detPag.
        Dim rTmp As Double = Me.Cabecalho.FormasPgto.Select(Function(e As EstruturaNFe.NFCeFormasPgto) e.Valor).Sum()
        If rTmp <= Me.Totais.ValorTotalNF Then Return 0
        Return Math.Round(rTmp - Me.Totais.ValorTotalNF, 2)
      End Function

      ''' <summary>
      ''' True only when ModeloNF is 57.
      ''' </summary>
      Public ReadOnly Property TipoCTe() As Boolean
        Get
          Return Me.TipoDoc = TiposDocsXMLNFe.DocCTe
        End Get
      End Property
      ''' <summary>
      ''' Maps model 57 to CT-e, 65 to NFC-e and 98 to NFS-e; every other model, including 0, is
      ''' NF-e.
      ''' </summary>
      Public ReadOnly Property TipoDoc() As TiposDocsXMLNFe
        Get
          Select Case Me.Cabecalho.ModeloNF
            Case 57
              Return TiposDocsXMLNFe.DocCTe
            Case 65
              Return TiposDocsXMLNFe.DocNFCe
            Case 98
              Return TiposDocsXMLNFe.DocNFSe
            Case Else
              Return TiposDocsXMLNFe.DocNFe
          End Select
        End Get
      End Property
      ''' <summary>
      ''' Same model mapping as TipoDoc, returned as display text.
      ''' </summary>
      Public Function DescreveTipoDoc() As String
        Select Case Me.Cabecalho.ModeloNF
          Case 57
            Return "CTE"
          Case 65
            Return "NFC-e"
          Case 98
            Return "NFS-e"
          Case Else
            Return "NF-e"
        End Select
      End Function

      ''' <summary>
      ''' Written as CRT by GerarXmlNFe. Its default of 0 counts as the normal regime there, but not
      ''' in DevolucaoSimplesComIPI, which requires Simples explicitly.
      ''' </summary>
      Public EmpresaNoSimples As EstruturaNFe.NFeSituacaoTributEmit
      Public Cabecalho As EstruturaNFe.NFeCabecalho
      ''' <summary>
      ''' Emitter and recipient share the same structure; GerarXmlNFe reads IE_ST only from the
      ''' emitter, and IdEstrangeiro, TipoIE and Suframa only from the recipient.
      ''' </summary>
      Public Emitente As EstruturaNFe.NFeDadosTerceiro
      Public Terceiro As EstruturaNFe.NFeDadosTerceiro

      Public Totais As EstruturaNFe.NFeTotaisNF
      Public Transp As EstruturaNFe.NFeDadosTransp
      Public Cobranca As EstruturaNFe.NFeCobranca
      ''' <summary>
      ''' Only the first TotalProdutos entries are turned into det elements, while the helper
      ''' methods above scan the whole array.
      ''' </summary>
      Public ListaProdutos() As EstruturaNFe.NFeProdutosNF
      Public AutXml() As String ' Lista de CPF e CNPJ para autorizar o download do XML (até 10, basicamente escritórios de contabilidade)
      ''' <summary>
      ''' The number of items to emit; it must not exceed the length of ListaProdutos.
      ''' </summary>
      Public TotalProdutos As Integer
      Public CCe As EstruturaNFe.NFeCCe
      Public CTe As EstruturaNFe.NFeCTe
      Public DPEC As EstruturaNFe.NFeContingenciaDPEC

    End Structure

    ' Estruturas do banco de Dados
    Public Structure NFeDadosSEFAZ
      ''' <summary>
      ''' Stored SEFAZ data for one document: its key, the XML texts of authorization, cancellation
      ''' and correction letter, and its status flags.
      ''' </summary>
      Public ChaveNFe As String
      Public XMLAutorizacao As String
      Public XMLCancelamento As String
      Public XMLCCe As String
      Public XMLNomeArquivoAutorizacao As String 'Usar por enquanto apenas para compatibilidade com DFe
      Public XMLNomeArquivoCancelamento As String
      Public Serie As String
      Public Numero As Integer
      Public CNPJTerceiro As String
      Public Cancelada As Boolean
      Public Denegada As Boolean

      ''' <summary>
      ''' Creates a new ChavesNFe on each call and lets it derive the document type from ChaveNFe.
      ''' </summary>
      Public Function TipoDFe() As TiposDFe
        Return (New ChavesNFe).ExtrairModeloDaChaveDFe(Me.ChaveNFe)
      End Function
    End Structure

    ''' <summary>
    ''' Both builders always set Processo to AplicContrib (0) before writing, so the other values
    ''' never reach the XML.
    ''' </summary>
    Public Enum NFETiposProcessosEmissao
      NFETipoProcessosEmissaoAplicContrib = 0
      NFETipoProcessosEmissaoAvulsaPeloFisco = 1
      NFETipoProcessosEmissaoAvulsaContrib = 2
      NFETipoProcessosEmissaoEmissorNFeSEFAZ = 3
    End Enum

    ''' <summary>
    ''' Implicit numbering gives Autorizada 1, Cancelada 2 and Denegada 3. Cancelada adds Canhoto to
    ''' the NFS-e layout.
    ''' </summary>
    Public Enum NFeSituacaoNF
      NFeSituacaoNenhuma = 0
      NFeSituacaoAutorizada
      NFeSituacaoCancelada
      NFeSituacaoDenegada
    End Enum

    ''' <summary>
    ''' GerarXmlNFe accepts 1 to 4 and turns anything else into Retrato; GeraXmlNFSe accepts only 1
    ''' and 2.
    ''' </summary>
    Public Enum NFeTiposImpressao
      NFeTipoImpressaoSemDANFE = 0
      NFeTipoImpressaoRetrato = 1
      NFeTipoImpressaoPaisagem = 2
      NFeTipoImpressaoSimplificado = 3
      NFeTipoImpressaoNFCe = 4
      NFeTipoImpressaoNFCeMensagemEletronica = 5
    End Enum

    ''' <summary>
    ''' Implicit numbering gives FS 2, SCAN 3, DPEC 4, FSDA 5, SVC_AN 6 and SVC_RS 7. OffLineNFCe is
    ''' set explicitly to 9, so 8 is unused. Any value other than 1 triggers the contingency fields.
    ''' </summary>
    Public Enum NFeTiposEmissao
      NFeTipoEmissaoNormal = 1
      NFeTipoEmissaoContingenciaFS
      NFeTipoEmissaoContingenciaSCAN
      NFeTipoEmissaoContingenciaDPEC
      NFeTipoEmissaoContingenciaFSDA
      NFeTipoEmissaoContingenciaSVC_AN
      NFeTipoEmissaoContingenciaSVC_RS
      NFeTipoEmissaoContingenciaOffLineNFCe = 9
    End Enum

    ''' <summary>
    ''' Written as indFinal by its numeric value.
    ''' </summary>
    Public Enum NFeTiposConsumidores
      ConsumidorNormal = 0
      ConsumidorFinal = 1
    End Enum

    ''' <summary>
    ''' Implicit numbering runs from 1 to 5.
    ''' </summary>
    Public Enum CTeModalidades
      CTeRodoviário = 1
      CTeAereo
      CTeAquaviario
      CTeFerroviario
      CTeDutoviario
    End Enum

    ''' <summary>
    ''' Written as modFrete unchanged; the NFS-e layout folds every value above 1 into Emitente.
    ''' </summary>
    Public Enum TiposFretes
      Emitente = 0
      Terceiro = 1
      Outros = 2
      ProprioEmitente = 3
      ProprioTerceiro = 4
      SemFrete = 9
    End Enum

    ''' <summary>
    ''' Implicit numbering runs from 0 to 2.
    ''' </summary>
    Public Enum NFeFormasPgto
      NFeFormaPgtoAVista = 0
      NFeFormaPgtoPrazo
      NFeFormaPgtoOutros
    End Enum

    ''' <summary>
    ''' Written as indPres; implicit numbering runs from 0 to 5, with NaoPresencialOutros set
    ''' explicitly to 9.
    ''' </summary>
    Public Enum NFePresencasConsumidores
      NaoSeAplica = 0
      Presencial
      NaoPresencialInternet
      NaoPresencialTelevendas
      NFCeEntregaDomicilio
      PresencialForaEstabelecimento
      NaoPresencialOutros = 9
    End Enum

    ''' <summary>
    ''' Auto (0) and Contribuinte (1) both let GerarXmlNFe choose 1 or 2 from the IE text, Isento
    ''' (2) forces 2, and NaoContribuinte (9) forces 9.
    ''' </summary>
    Public Enum TiposIndIEDest
      Auto = 0
      Contribuinte
      Isento
      NaoContribuinte = 9
    End Enum

    ''' <summary>
    ''' Address fields shared by emitter and recipient. PaisBACEN and UF drive idDest, and a UF of
    ''' "EX" drives the foreign-identifier and export-text rules.
    ''' </summary>
    Public Structure NFeEnderecos
      Public Rua As String
      Public Numero As String
      Public Complemento As String
      Public Bairro As String
      Public Cidade As String
      Public CidadeIBGE As Integer
      Public UF As String
      Public CEP As String
      Public Pais As String
      Public PaisBACEN As Integer
      Public Fone As String
    End Structure

    Public Structure NFeDadosTerceiro
      ''' <summary>
      ''' Shared ReadOnly creates one ConstantesCampos instance per structure type, not one per
      ''' value; the other structures with [Const] follow the same pattern.
      ''' </summary>
      Public Shared ReadOnly [Const] As New ConstantesCampos
      Public DOC1 As String
      Public TipoPF As Boolean
      Public Nome As String
      Public Endereco As EstruturaNFe.NFeEnderecos
      Public IE As String
      Public IM As String
      Public CNAE As String
      'Código do cadastro
      Public Codigo As Integer
      ''' <summary>
      ''' Only the emitter's value is read, and it is written as IEST after So_Numeros.
      ''' </summary>
      Public IE_ST As String
      ''' <summary>
      ''' Written instead of CPF or CNPJ in the export and import cases of dest.
      ''' </summary>
      Public IdEstrangeiro As String
      Public Suframa As String ' nt 2016.002
      Public EmitenteNoSimples As Boolean
      Public EmitenteNoSimplesFaturamentoExcedido As Boolean
      Public Email As String
      ''' <summary>
      ''' Combined with the IE text to choose indIEDest; it has no effect when IE is blank.
      ''' </summary>
      Public TipoIE As EstruturaNFe.TiposIndIEDest
    End Structure

    Public Structure NFeObs
      Public Shared ReadOnly [Const] As New ConstantesCampos
      ''' <summary>
      ''' Document status and free texts: ChaveNFe becomes the infNFe Id, Obs and ObsFisco feed
      ''' infCpl and infAdFisco, and SituacaoNF drives Canhoto in the NFS-e layout.
      ''' </summary>
      Public Protocolo As String
      Public DataProtocolo As String
      Public ChaveNFe As String
      Public Obs As String
      Public ObsFisco As String
      Public SituacaoNF As EstruturaNFe.NFeSituacaoNF
    End Structure

    Public Structure NFeCabecalho
      Public Shared ReadOnly [Const] As New ConstantesCampos
      ''' <summary>
      ''' Written as cUF and also turned back into a UF code for the fatura's SP rule.
      ''' </summary>
      Public CodigoUF As Int16
      Public CodigoNF As Integer
      Public DescricaoCFOP As String
      Public CFOP As String
      ''' <summary>
      ''' Single payment kind, separate from the FormasPgto array that GerarXmlNFe actually reads.
      ''' </summary>
      Public FormaPgto As EstruturaNFe.NFeFormasPgto
      ''' <summary>
      ''' Read for NFC-e detPag and troco. For other documents only its first entry is read, as the
      ''' tPag of the fatura.
      ''' </summary>
      Public FormasPgto() As EstruturaNFe.NFCeFormasPgto  ' Ver NT1078-2012_v102
      Public NFImportacao As Boolean
      Public SerieNF As String
      Public NumeroNF As Integer
      Public DataEmissao As DateTime
      Public HoraEmissao As String
      ''' <summary>
      ''' Left out of dhSaiEnt unless later than the floor date literal.
      ''' </summary>
      Public EmbarqueData As DateTime
      ''' <summary>
      ''' Paired with EmbarqueData for dhSaiEnt; the NFS-e layout also uses it as the emission hour.
      ''' </summary>
      Public EmbarqueHora As String
      Public TipoEntrada As Boolean
      Public TipoNF As Int16
      'Código do Município de ocorrência do fato gerador (Tabela do IBGE)
      Public CodigoCidade As Integer
      Public TipoImpressao As EstruturaNFe.NFeTiposImpressao
      Public TipoEmissao As EstruturaNFe.NFeTiposEmissao
      Public DV As Int16
      ''' <summary>
      ''' Decides TipoDoc and, with value 65, the homologation description rule.
      ''' </summary>
      Public ModeloNF As Int16
      Public TipoAmbiente As EstruturaNFe.NFETiposAmbientes
      Public FinalidadeNF As EstruturaNFe.NFETiposFinalidades
      Public IndicaConsumidor As EstruturaNFe.NFeTiposConsumidores
      Public IndicaPresenca As EstruturaNFe.NFePresencasConsumidores
      Public Processo As EstruturaNFe.NFETiposProcessosEmissao
      Public Info As EstruturaNFe.NFeObs
      Public Contingencia As EstruturaNFe.NFeContingencia
      Public NFsReferenciadas() As EstruturaNFe.NFeRefer
      ''' <summary>
      ''' TiposNFe.NFCe switches the dest, cobr and pag rules of GerarXmlNFe.
      ''' </summary>
      Public TipoXmlNFe As TiposNFe
    End Structure

    ''' <summary>
    ''' Read only when TipoEmissao is not Normal.
    ''' </summary>
    Public Structure NFeContingencia
      Public Data As DateTime
      Public Hora As String
      Public Motivo As String
    End Structure

    Public Structure NFeContingenciaDPEC
      Public Numero As String
      Public Data As DateTime
      Public Hora As String
    End Structure

    ''' <summary>
    ''' tPag codes written by numeric value. Padrao (0) means unset and is skipped in NFC-e detPag.
    ''' </summary>
    Public Enum NFCeOpcoesFormasPgto
      Padrao = 0
      Dinheiro = 1
      Cheque = 2
      Cartao_Credito = 3
      Cartao_Debito = 4
      CreditoLoja = 5
      ValeAlimentacao = 10
      ValeRefeicao = 11
      ValePresente = 12
      ValeCombustivel = 13
      BoletoBancario = 15
      SemPagamento = 90
      Outros = 99
    End Enum

    Public Structure NFeRefer
      ''' <summary>
      ''' Grows the array by one and keeps its contents. Nothing or an empty array becomes a single
      ''' element, and an array of 3 becomes 4; the new slot is the one at UBound.
      ''' </summary>
      Public Shared Sub IncrementaArray(ByRef vMatriz() As EstruturaNFe.NFeRefer)
        If vMatriz Is Nothing OrElse vMatriz.Count <= 0 Then
          ReDim vMatriz(0)
        Else
          ReDim Preserve vMatriz(UBound(vMatriz) + 1)
        End If
      End Sub
      Public Chave As String
      Public Serie As String
      Public Numero As Integer
      Public DataEm As DateTime
      Public Doc1 As String
      Public IE As String
      Public UF As String
      Public Modelo As String 'NT 2011/004
      Public Tipo As EstruturaNFe.NFeReferTipos
    End Structure

    ''' <summary>
    ''' Referenced-document data with values and weight. It has no method that builds XML, but it
    ''' has its own reset helper.
    ''' </summary>
    Public Structure NFeReferCTe
      Public Tipo As EstruturaNFe.NFeReferTipos
      Public Doc1 As String
      Public Serie As String
      Public Numero As Integer
      Public Chave As String
      Public Modelo As String
      Public DataEmissao As DateTime
      Public ValorBaseICMS As Double
      Public ValorICMS As Double
      Public ValorBaseICMS_ST As Double
      Public ValorICMS_ST As Double
      Public ValorProdutos As Double
      Public ValorNF As Double
      Public CFOP As String
      Public Peso As Double

      ''' <summary>
      ''' With SomenteNulos True, only Nothing strings become String.Empty and earlier dates are
      ''' raised to the floor; numbers and Tipo keep their values. With False, every field is reset.
      ''' </summary>
      Public Sub Limpar(Optional SomenteNulos As Boolean = True)
        If SomenteNulos Then
          If Doc1 Is Nothing Then Doc1 = String.Empty
          If Serie Is Nothing Then Serie = String.Empty
          If Chave Is Nothing Then Chave = String.Empty
          If Modelo Is Nothing Then Modelo = String.Empty
          If DataEmissao < #1/1/1753# Then DataEmissao = #1/1/1753#
          If CFOP Is Nothing Then CFOP = String.Empty
        Else
          ' A full reset sets Tipo to TipoNF (1), not to the enum's 0 value TipoNFe.
          Tipo = EstruturaNFe.NFeReferTipos.TipoNF
          Doc1 = String.Empty
          Serie = String.Empty
          Numero = 0
          Chave = String.Empty
          Modelo = String.Empty
          DataEmissao = #1/1/1753#
          ValorBaseICMS = 0
          ValorICMS = 0
          ValorBaseICMS_ST = 0
          ValorICMS_ST = 0
          ValorProdutos = 0
          ValorNF = 0
          CFOP = String.Empty
          Peso = 0
        End If
      End Sub
    End Structure

    Public Structure NFCeFormasPgto
      Public FormaPgto As EstruturaNFe.NFCeOpcoesFormasPgto
      Public Valor As Double
      ' DC 1078 2012 v1.00
      Public Shared Function RetornaFormaPgtoNFCe(ByVal vForma As EstruturaNFe.NFCeOpcoesFormasPgto) As String
        Select Case vForma
          Case EstruturaNFe.NFCeOpcoesFormasPgto.Cheque
            Return "02"
          Case EstruturaNFe.NFCeOpcoesFormasPgto.Cartao_Credito
            Return "03"
          Case EstruturaNFe.NFCeOpcoesFormasPgto.Cartao_Debito
            Return "04"
          Case EstruturaNFe.NFCeOpcoesFormasPgto.CreditoLoja
            Return "05"
          Case EstruturaNFe.NFCeOpcoesFormasPgto.ValeAlimentacao
            Return "10"
          Case EstruturaNFe.NFCeOpcoesFormasPgto.ValeRefeicao
            Return "11"
          Case EstruturaNFe.NFCeOpcoesFormasPgto.ValePresente
            Return "12"
          Case EstruturaNFe.NFCeOpcoesFormasPgto.ValeCombustivel
            Return "13"
          Case EstruturaNFe.NFCeOpcoesFormasPgto.BoletoBancario
            Return "15"
          Case EstruturaNFe.NFCeOpcoesFormasPgto.SemPagamento
            Return "Sem Pagamento" 'Não deve ocorrer
          Case EstruturaNFe.NFCeOpcoesFormasPgto.Outros
            Return "Outros" 'Não deve ocorrer, menção ao complemento da descrição
          Case Else
            Return "01"
        End Select
      End Function
    End Structure

    Public Structure NFeDadosFatura
      Public Shared ReadOnly [Const] As New ConstantesCampos
      ''' <summary>
      ''' The invoice number decides whether a fat group exists; ValorTotal feeds vOrig, vLiq, the
      ''' payment balancing and Valor_Servico.
      ''' </summary>
      Public Fatura As String
      Public ValorTotal As Double
    End Structure

    Public Structure NFeDadosDuplicata
      ''' <summary>
      ''' One installment: number, value and due date. A ContraApresentacao installment is recorded
      ''' by its index in an obsCont of the NF-e.
      ''' </summary>
      Public Duplicata As String
      Public Valor As Double
      Public Vcto As DateTime
      Public ContraApresentacao As Boolean
      Public AVista As Boolean
    End Structure

    Public Structure NFeCobranca
      Public Fatura As EstruturaNFe.NFeDadosFatura
      Public Duplicatas() As EstruturaNFe.NFeDadosDuplicata
      ''' <summary>
      ''' The number of installments the loops read from Duplicatas. It must not exceed the array
      ''' length, and 0 suppresses cobr.
      ''' </summary>
      Public TotalDuplicatas As Int16
      ''' <summary>
      ''' A positive entry payment adds a tPag 15 detPag and an obsCont, and counts toward the
      ''' balancing against vNF.
      ''' </summary>
      Public ValorEntrada As Double
    End Structure

    Public Structure NFeCCe
      Public Sequencial As Byte
      Public Data As DateTime
      Public Hora As String
      Public DescricaoEvento As String
      Public Correcao As String
      Public Protocolo As String
    End Structure

    Public Structure NFeCTe
      Public Emitente As EstruturaNFe.NFeDadosTerceiro
      Public Expedidor As EstruturaNFe.NFeDadosTerceiro
      Public Remetente As EstruturaNFe.NFeDadosTerceiro
      Public Destinatario As EstruturaNFe.NFeDadosTerceiro
      Public NFOrigem() As EstruturaNFe.NFeReferCTe
      Public TipoPagamento As Short
      Public TomadorServico As Short
      Public Modal As EstruturaNFe.CTeModalidades
    End Structure

    Public Structure NFeDadosTransp
      ''' <summary>
      ''' Carrier and volume data. Placa and PlacaUF are uppercased and trimmed before writing, and
      ''' the volume texts pass through RemoveAcentos.
      ''' </summary>
      Public Shared ReadOnly [Const] As New ConstantesCampos
      Public Codigo As Integer
      Public DOC1 As String
      Public TipoPF As Boolean
      Public Nome As String
      Public TipoFrete As EstruturaNFe.TiposFretes
      Public Placa As String
      Public PlacaUF As String
      Public Endereco As String
      Public Cidade As String
      Public UF As String
      Public IE As String
      Public VolQuantidade As Integer
      Public VolEspecie As String
      Public VolMarca As String
      Public VolSerie As String
      Public VolPesoBruto As Double
      Public VolPesoLiquido As Double
      Public CodigoANTT As String
    End Structure

    Public Structure NFeDadosProduto
      Public Codigo As String
      Public EAN As String
      Public Descricao As String
      Public CFOP As String
      Public Unidade As String
      ''' <summary>
      ''' Quantidade is reused as qBCProd in PIS/COFINS Qtde and as qUnid in IPI by unit.
      ''' </summary>
      Public Quantidade As Double
      Public ValorUnitario As Double

      ''' <summary>
      ''' The three Trib fields are used only when UnidadeTrib is not blank; otherwise the
      ''' commercial unit, quantity and price stand in for them.
      ''' </summary>
      Public UnidadeTrib As String
      Public QuantidadeTrib As Double
      Public ValorUnitarioTrib As Double

      Public CEST As String
      Public IndEscala As String  'S - Produzido em Escala Relevante N - Não produzido em Escala Relevante
      Public CNPJFab As String
      Public cBenef As String
      ''' <summary>
      ''' Written as vProd as given; it is not derived from quantity and unit price.
      ''' </summary>
      Public ValorTotal As Double
      Public ValorDesconto As Double
      Public Complemento As String
      Public CF As String 'Código NCM 8 dígitos para produtos
      Public SomaTotalProdutos As Boolean 'indTot: Indica se o valor do Item (vProd) entrará no valor total da NF-e (vProd).
      Public ValorFrete As Double      'Valor Total do Frete
      Public ValorSeguro As Double     'Valor Total do Seguro
      Public ValorOutrasDesp As Double 'Outras Despesas acessórias
      Public TipoServico As Boolean ' Utilizado somente para NFS-e
      Public PedidoCliente As String
      Public PedidoClienteNItem As Integer
      Public NumeroFCI As String
      Public CodigoANP As String ' Para combustíveis
    End Structure

    Public Structure NFeDadosImportacao
      ''' <summary>
      ''' Per-item import data, read only when Cabecalho.NFImportacao is True; each item then gets
      ''' one DI with one adi.
      ''' </summary>
      Public NumeroDI As String
      Public DataDI As DateTime
      Public CidadeDesembaracoAduaneiro As String
      Public UFDesembaracoAduaneiro As String
      Public DataDesembaracoAduaneiro As DateTime
      Public CodigoExportador As Integer
      Public AdicaoNumero As Integer
      Public AdicaoSequencial As Short
      Public AdicaoFabricante As Integer

      'NT2015.02 informar no nó II (Dados da Importação) os valores de Despesas Aduaneiras (vDespAdu), Imposto de Importação (vII) e Imposto sobre Operações Financeiras (vIOF).
      Public BaseII As Double
      Public ValorII As Double
      Public ValorDespesasAduaneiras As Double
      Public ValorIOF As Double
      ''' <summary>
      ''' Written as tpViaTransp by numeric value.
      ''' </summary>
      Public TipoTransp As EstruturaNFe.ImportacaoViaTransp  '1-Maritima, 2-Fluvial, 3-Lacustre...
      Public ValorAFRMM As Double
      Public Intermedio As EstruturaNFe.ImportacaoIntermedio ' 1 – Importação por conta própria; 2 – Importação por conta e ordem; 3 – Importação por encomenda
    End Structure

    ''' <summary>
    ''' Implicit numbering runs from Maritima 1 to Handcarry 12; for example, Courier is 11.
    ''' </summary>
    Public Enum ImportacaoViaTransp
      Maritima = 1
      Fluvial
      Lacustre
      Aerea
      Postal
      Ferroviaria
      Rodoviaria
      Conduto_Rede_Transmissao
      MeiosProprios
      Entrada_Saida_ficta
      Courier
      Handcarry
    End Enum

    ''' <summary>
    ''' Written as tpIntermedio, numbered 1 to 3.
    ''' </summary>
    Public Enum ImportacaoIntermedio
      ImportacaoContaPropria = 1
      ImportacaoContaEOrdem
      ImportacaoPorEncomenda
    End Enum

    Public Structure NFeDadosServico
      ''' <summary>
      ''' Service data read only by GeraXmlNFSe. Each base, rate and value tag is written only when
      ''' its own field is greater than 0.
      ''' </summary>
      Public CodigoServico As Integer
      Public CodigoMunicipal As Integer
      Public ValorBaseINSS As Double
      Public PercRetINSS As Double
      Public ValorRetINSS As Double
      Public ValorReducaoBaseISSQN As Double
      Public ValorBaseRetIR As Double
      Public PercRetIR As Double
      Public ValorRetIR As Double
      Public ValorBaseCOFINS As Double
      Public PercRetCOFINS As Double
      Public ValorRetCOFINS As Double
      Public ValorBaseCSLL As Double
      Public PercRetCSLL As Double
      Public ValorRetCSLL As Double
      Public ValorBasePIS As Double
      Public PercRetPIS As Double
      Public ValorRetPIS As Double
      Public ValorReducaoBaseISSQN_ST As Double
      Public ValorBaseISSQN_ST As Double
      Public PercISSQN_ST As Double
      Public ValorISSQN_ST As Double
    End Structure

    'Estrutura de Impostos
    Public Structure NFeDadosImposto
      ' ICMS
      Public CST_ICMS As String
      Public ModalidadeCalculoICMS As String
      Public ModalidadeCalculoICMS_ST As String
      ''' <summary>
      ''' Written through CStr as orig in every ICMS and Simples group.
      ''' </summary>
      Public ORIGEM_ICMS As Int16
      Public PBaseICMS As Double
      ''' <summary>
      ''' Written as pRedBC: always in CST 20, 51 and 70, and in 90 only strictly between 0 and 100.
      ''' </summary>
      Public PReducaoBaseICMS As Double
      ''' <summary>
      ''' BaseICMS and PICMS also feed the operation ICMS that CST 51 recomputes.
      ''' </summary>
      Public BaseICMS As Double
      Public ValorICMS As Double
      Public PICMS As Double
      ''' <summary>
      ''' In CST 51, 0 or 100 and above route through CalculaPercentual, while values in between
      ''' derive the deferred amount as operation ICMS minus ValorICMS.
      ''' </summary>
      Public PDiferimentoICMS As Double
      ' ICMS ST
      Public PBaseICMS_ST As Double
      Public PReducaoBaseICMS_ST As Double
      Public BaseICMS_ST As Double
      Public ValorICMS_ST As Double
      ''' <summary>
      ''' Previously retained base and value are added to the current ST ones in CST 60 and CSOSN
      ''' 500.
      ''' </summary>
      Public BaseICMS_ST_RetAnt As Double
      Public ValorICMS_ST_RetAnt As Double
      Public PICMS_ST As Double
      ''' <summary>
      ''' Written as pMVAST: always in CST 30, and only when positive in 70, 90, 201, 202, 203 and
      ''' 900.
      ''' </summary>
      Public PMVA_ST As Double

      ' IPI
      Public CST_IPI As String
      Public BaseIPI As Double
      ''' <summary>
      ''' True switches IPITrib from base and percentage to quantity and per-unit value.
      ''' </summary>
      Public PautaIPI As Boolean
      Public ValorIPI As Double
      ''' <summary>
      ''' A percentage in normal IPI and a per-unit amount when PautaIPI is True.
      ''' </summary>
      Public PIPI As Double
      Public EnquadramentoIPI As Integer
      ' PIS
      Public CST_PIS As String
      ''' <summary>
      ''' CST_PIS is parsed with Val, so "01" and "1" pick the same group. PPIS is a percentage in
      ''' PISAliq and PISOutr, and a per-unit amount in PISQtde.
      ''' </summary>
      Public BasePIS As Double
      Public ValorPIS As Double
      Public PPIS As Double
      ' COFINS
      Public CST_COFINS As String
      ''' <summary>
      ''' The COFINS fields follow the same CST rules and double meaning of the rate as PIS.
      ''' </summary>
      Public BaseCOFINS As Double
      Public ValorCOFINS As Double
      Public PCOFINS As Double
      ' ISSQN
      Public CST_ISSQN As String
      ''' <summary>
      ''' Rate, base and value of the ISSQN written on each NFS-e item.
      ''' </summary>
      Public PISSQN As Double
      Public BaseISSQN As Double
      Public ValorISSQN As Double
      Public IBGEMunicipio As Integer  ' Identificacao do Municipio Gerador do ISSQN
      ' Credito SIMPLES
      Public SimplesPercCreditoICMS As Double
      ''' <summary>
      ''' The Simples credit pair is written in CSOSN 101, 201 and 900.
      ''' </summary>
      Public SimplesValorCreditoICMS As Double

      ''' <summary>
      ''' The item's ValorImpostosAprox becomes its vTotTrib when positive.
      ''' </summary>
      Public ImpostosAprox As EstruturaNFe.NFeImpostosAprox
      ''' <summary>
      ''' Per-item DIFAL data, written only when PermiteCalcularICMSUFDestPartilhaDIFAL allows it.
      ''' </summary>
      Public ICMSUFDest As EstruturaNFe.NFeICMSUFDest  ' Novo grupo NT2016.002

      ' FCP - NT2015.04 - NFe - FCP
      Public PFCP As Double                  ' Alíquota do FCP
      Public ValorBaseFCP As Double          ' Valor da Base de Cálculo do FCP
      Public ValorFCP As Double              ' Valor do FCP
      Public PFCP_ST As Double               ' Percentual relativo ao Fundo de Combate à Pobreza (FCP) retido por Substituição Tributária.
      Public ValorBaseFCP_ST As Double       ' Valor da Base de Cálculo do FCP retido por Substituição Tributária.
      Public ValorFCP_ST As Double           ' Valor do FCP ST
      Public PFCP_RetAntST As Double         ' Percentual relativo ao Fundo de Combate à Pobreza (FCP) retido anteriormente por Substituição Tributária.
      Public ValorBaseFCP_RetAntST As Double ' Valor da Base de Cálculo do FCP retido anteriormente por Substituição Tributária.
      Public ValorFCP_RetAntST As Double     ' Valor do FCP ST retido anteriormente por Substituição Tributária.
      ''' <summary>
      ''' Must be above 0 after rounding to 3 places, together with ValorIPI, for
      ''' DevolucaoSimplesComIPI to hold.
      ''' </summary>
      Public PercDevolvido As Double         ' Percentual Devolvido

      'NT2018.005 v1.10
      Public PercBaseICMSEfetivo As Double    ' Percentual de redução da base de cálculo efetiva (pRedBCEfet)
      ''' <summary>
      ''' The effective group is written only when PICMSEfetivo is positive, in CST 60 and CSOSN
      ''' 500.
      ''' </summary>
      Public ValorBaseICMSEfetivo As Double   ' Valor da Base de cálculo efetiva (vBCEfet)
      Public PICMSEfetivo As Double           ' Alíquota do ICMS efetiva (pICMSEfet)
      Public ValorICMSEfetivo As Double       ' Valor do ICMS efetivo (vICMSEfet)
    End Structure

    Public Structure NFeProdutosNF
      ''' <summary>
      ''' One item: goods data, its taxes, its import data and its service data. Each builder reads
      ''' only the parts its layout needs.
      ''' </summary>
      Public Produto As EstruturaNFe.NFeDadosProduto
      Public Imposto As EstruturaNFe.NFeDadosImposto
      Public Importacao As EstruturaNFe.NFeDadosImportacao
      Public Servico As EstruturaNFe.NFeDadosServico
    End Structure

    Public Structure NFeTotaisICMS
      ''' <summary>
      ''' ICMS totals copied into ICMSTot as given.
      ''' </summary>
      Public ValorBase As Double
      Public ValorICMS As Double
      Public ValorBaseST As Double
      Public ValorICMSST As Double
      Public ValorProdutos As Double
      Public ValorBaseST_RetAnt As Double
      Public ValorICMSST_RetAnt As Double

      Public ValorICMS_Destino As Double     ' NT2016.002 vICMSUFDest
      Public ValorICMS_Remetente As Double   ' NT2016.002 vICMSUFRemet
      ''' <summary>
      ''' Written as vFCPUFDest on the DIFAL path and as vFCP otherwise.
      ''' </summary>
      Public ValorICMS_FCP As Double         ' Valor total do ICMS relativo ao Fundo de Combate à Pobreza (FCP)
      'NT2015.04 - NFe - FCP
      Public ValorICMS_FCP_ST As Double         ' Valor Total do FCPST (vFCPST)
      Public ValorICMS_FCP_RetAntST As Double   ' Valor Total do FCPST retido anteriormente (vFCPSTRet)
    End Structure

    Public Structure NFeTotaisIPI
      Public ValorBaseIPI As Double
      ''' <summary>
      ''' Goes to vIPI, or to vIPIDevol for a Simples return with IPI.
      ''' </summary>
      Public ValorIPI As Double
    End Structure

    Public Structure NFeTotaisISSQN
      ''' <summary>
      ''' NFS-e totals for services, base and ISS, including the retained ISS used in ValorLiquido.
      ''' </summary>
      Public ValorServicos As Double
      Public PISSQN As Double
      Public ValorISSQN As Double
      Public ValorBaseISSQN As Double
      Public ValorBaseISSQN_ST As Double
      Public ValorISSQN_ST As Double
    End Structure

    Public Structure NFeTotaisNFRetidos
      ' Retidos para NFS-e incluindo CSLL
      Public ValorRetPIS As Double
      Public ValorRetCOFINS As Double
      Public ValorRetIR As Double
      Public ValorRetCSLL As Double
      Public ValorBaseRetINSS As Double
      Public ValorRetINSS As Double
      ''' <summary>
      ''' Adds five retentions but not ValorBaseRetINSS. For example, 6.50 + 30 + 15 + 10 + 0 gives
      ''' 61.50.
      ''' </summary>
      Public Function SomarRetidos() As Double
        Return Me.ValorRetPIS + Me.ValorRetCOFINS + Me.ValorRetIR + Me.ValorRetCSLL + Me.ValorRetINSS
      End Function
    End Structure

    Public Structure NFeTotaisNF
      Public Shared ReadOnly [Const] As New ConstantesCampos
      ''' <summary>
      ''' Note-level totals, copied into the XML as given by both builders.
      ''' </summary>
      Public IPI As EstruturaNFe.NFeTotaisIPI
      Public ICMS As EstruturaNFe.NFeTotaisICMS
      Public ISSQN As EstruturaNFe.NFeTotaisISSQN
      Public ValorPIS As Double
      Public ValorCOFINS As Double
      Public Frete As Double
      Public Seguro As Double
      Public Desconto As Double
      Public OutrasDespesas As Double
      ''' <summary>
      ''' Written as vNF, compared with the payments for balancing and troco, and used for
      ''' Valor_Liquido_Nfse.
      ''' </summary>
      Public ValorTotalNF As Double
      Public ValorTotalProdutos As Double
      Public ValorII As Double
      ' Impostos Retidos para NFS-e
      Public Retidos As EstruturaNFe.NFeTotaisNFRetidos
      Public ImpostosAprox As EstruturaNFe.NFeImpostosAprox
    End Structure

    Public Structure NFeImpostosAprox
      ''' <summary>
      ''' Source text, value and extra text of the approximate taxes; a positive value adds
      ''' vTotTrib, and the texts become obsCont entries.
      ''' </summary>
      Public FonteImpostosAprox As String
      Public ValorImpostosAprox As Double
      Public InfoImpostosAprox As String
    End Structure

    ' NT2016.002 Grupo de partilha para UF de destino em operação interestadual para consumidor final.
    Public Structure NFeICMSUFDest
      ''' <summary>
      ''' Feeds both vBCUFDest and vBCFCPUFDest.
      ''' </summary>
      Public BaseICMS As Double              ' vBCUFDest - Valor da Base de Cálculo do ICMS na UF de destino
      Public PICMS_FCP As Double             ' pFCPUFDest - Percentual relativo ao Fundo de Combate à Pobreza (FCP) da UF de destino.
      Public PICMS_DentroUF As Double        ' pICMSUFDest - Alíquota interna da UF de destino
      Public PICMS_InterUF As Double         ' pICMSInter - Alíquota interestadual das UF envolvidas (12%, 7% ou 4%)
      Public PICMS_Partilha As Double        ' pICMSInterPart - Percentual de Partilha

      Public ValorICMS_FCP As Double         ' vFCPUFDest - Valor do ICMS relativo ao Fundo de Combate à Pobreza (FCP) da UF de destino.
      Public ValorICMS_Destino As Double     ' vICMSUFDest - Valor do ICMS relativo à UF de destino.
      Public ValorICMS_Remetente As Double   ' vICMSUFRemet - Valor do ICMS relativo à UF do remetente.
    End Structure

  End Class

End Namespace
