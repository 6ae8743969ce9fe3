' Builds a printable, paginated HTML document for the record identified by Sequencia and returns
' it as a string, or an empty string when the header query yields nothing. One header row (tRst)
' and a set of item rows (cRst) are read from the database. The header, recipient block, an item
' table and closing fields go into one StringBuilder, while the company footer is built in a
' second one. Both are handed to NORRARA.XHtml.GeraHtmlPaginadoDoc. The Boolean parameters only
' switch optional columns and texts on or off, and all markup and query text comes from
' StringResources.GetCachedString by numeric key.
Imports Microsoft.VisualBasic.CompilerServices

Partial Public NotInheritable Class ReportBuilder2

    ''' <summary>
    ''' Gera o documento em HTML paginado para impressão
    ''' </summary>
    ''' <param name="Sequencia">Sequencia do documento</param>
    ''' <returns>Código HTML</returns>
    Public Function BuildDocumentHtml(ByVal Sequencia As Integer, ByVal ExibeComplemento As Boolean, ByVal ExibeDetalhe As Boolean, _
                                      ByVal UsaValorAlternativo As Boolean, ByVal ExibeImpostos As Boolean, _
                                      ByVal ExibeClassificacao As Boolean, ByVal UsaEmailDoDocumento As Boolean) As String
        ' Main body buffer; the footer is kept apart in rodape because the final render call takes
        ' body and footer as separate arguments.
        Dim texto As System.Text.StringBuilder
        ' Header row; it is read all the way to the end, including inside the item loop, where its
        ' fields feed ComputeEntryTotal and ComputeItemRates.
        Dim tRst As NORRARA.Dados.Recordset = Nothing    ' Recordset de consulta
        ' Item rows, walked once from start to EOF; when this stays Nothing or empty, the whole
        ' item table is skipped.
        Dim cRst As NORRARA.Dados.Recordset = Nothing    ' Consulta 2
        ' Separator string fetched once and reused between fields in both the body and the footer.
        Dim quebralinha As String
        Dim rodape As System.Text.StringBuilder
        Dim Destino As NORRARA.Enderecos.DadosEndereco
        Dim Origem As NORRARA.Enderecos.DadosEndereco
        ' Per-item tax values, set again on every pass of the item loop before use; baseCalculo is
        ' only set in the percentage branch.
        Dim aliquota As Double
        Dim valorImposto As Double
        Dim baseCalculo As Double
        ' Count of non-empty column labels, which is the number of visible columns; the totals row
        ' later writes tCnt - 2.
        Dim tCnt As Integer
        Dim textoAdicional As String
        ' Running sums reset before the item loop and added to on each row.
        Dim totalQuantidade As Double
        Dim totalValor As Double
        Dim totalImpostos As Double
        Dim totalCalculado As Double
        Dim coluna As String
        ' True only when a header field converts to exactly 3; it is worked out once, because the
        ' header row does not change during the loop.
        Dim tipoOperacaoEspecial As Boolean
        ' Eleven header labels in the same order as the row cells; an empty entry marks a column
        ' hidden by its flag.
        Dim colunas As Array
        Dim descricaoItem As String
        Dim valorEntrada As Double
        Dim aliquotaItem As Double
        Dim emailContato As String
        ' Passed to GetPreviousBalance and read right after it to choose between the per-unit and
        ' the percentage tax calculation.
        Dim valorPorUnidade As Boolean

        ' A header query result of zero or less ends the method with an empty string before
        ' anything else is built, so callers must handle "" as "no document".
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276891887) & CStr(Sequencia), tRst) <= 0 Then
            Return String.Empty
        End If

        texto = New System.Text.StringBuilder
        ' This query's return value is not checked; the item section guards itself with the
        ' Nothing and RecordCount tests instead, so a failed item query only leaves out the table.
        AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276891269) & CStr(Sequencia) & StringResources.GetCachedString(1276891556), cRst)
        quebralinha = StringResources.GetCachedString(1276891638)

        ' Opening markup, with Sequencia written into the text and a session address field added
        ' to it.
        texto.Append(StringResources.GetCachedString(1276891451))
        texto.Append(StringResources.GetCachedString(1276891488) & CStr(Sequencia) & StringResources.GetCachedString(1276891477))
        texto.Append(StringResources.GetCachedString(1276894890) & AppSession.Session.FieldValues.GetAddressField(True) & StringResources.GetCachedString(1276679197))

        ' A stored text is read and trimmed, then added in its wrapper only when it is non-empty,
        ' so a blank value leaves no empty block.
        textoAdicional = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276853970), False))
        If textoAdicional.Length > 0 Then
            texto.Append(StringResources.GetCachedString(1276894849) & textoAdicional & StringResources.GetCachedString(1276894776))
        End If
        texto.Append(StringResources.GetCachedString(1276678343))
        ' The date is formatted through a late-bound call, so a rename in NORRARA.Formatacao fails
        ' only at run time.
        texto.Append(StringResources.GetCachedString(1276894747) & NewLateBinding.LateGet(Nothing, GetType(NORRARA.Formatacao), StringResources.GetCachedString(1276830220), New Object() {tRst.Value(StringResources.GetCachedString(1276822729)), NORRARA.Formatacao.FormatoDatas.DataCompleta}, Nothing, Nothing, Nothing) & StringResources.GetCachedString(1276679749))

        ' At most one of two header blocks is written: the first numeric field above zero wins;
        ' otherwise the second is tried; if neither is above zero, nothing is added. Val turns
        ' non-numeric text into 0, which falls through.
        If Val(tRst.Value(StringResources.GetCachedString(1276682506))) > 0 Then
            texto.Append(StringResources.GetCachedString(1276838494) & tRst.Value(StringResources.GetCachedString(1276838833)) & quebralinha)
            texto.Append(StringResources.GetCachedString(1276838790) & tRst.Value(StringResources.GetCachedString(1276854265)) & quebralinha)
            texto.Append(StringResources.GetCachedString(1276894832) & NewLateBinding.LateGet(Nothing, GetType(Strings), StringResources.GetCachedString(1276853883), New Object() {tRst.Value(StringResources.GetCachedString(1276853768))}, Nothing, Nothing, Nothing) & StringResources.GetCachedString(1276679749))
        ElseIf Val(tRst.Value(StringResources.GetCachedString(1276682548))) > 0 Then
            texto.Append(StringResources.GetCachedString(1276894784) & tRst.Value(StringResources.GetCachedString(1276847271)) & quebralinha)
            texto.Append(StringResources.GetCachedString(1276894832) & NewLateBinding.LateGet(Nothing, GetType(Strings), StringResources.GetCachedString(1276853883), New Object() {tRst.Value(StringResources.GetCachedString(1276894806))}, Nothing, Nothing, Nothing) & StringResources.GetCachedString(1276679749))
        End If

        ' Separator between the header block and the recipient block.
        texto.Append(StringResources.GetCachedString(1276895145))

        ' -----------------------------------------------------------------------------------
        ' Dados do destinatário
        ' -----------------------------------------------------------------------------------
        Destino = AppSession.Session.FieldValues.GetAddressLoader().LoadEndereco(EnderecoService.TipoEntidade.Cliente, CInt(Val(tRst.Value(StringResources.GetCachedString(1276685264)))), EnderecoService.TipoRegistro.Principal)
        ' Destino is loaded before this test with the same id. When the id is 0, the recipient is
        ' shown from a name field on the header, and Destino.UF and Destino.Pais are overwritten
        ' with the session's own values, so the item tax calls later on receive those.
        If tRst.ValueInteger(StringResources.GetCachedString(1276685264)) = 0 Then
            texto.Append(StringResources.GetCachedString(1276895162) & tRst.Value(StringResources.GetCachedString(1276853852)) & StringResources.GetCachedString(1276679749))
            Destino.UF = AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276647743))
            Destino.Pais = AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276647684))
            ' Only the name and this one trimmed field are shown for a recipient with id 0; the
            ' document and address lines below are skipped.
            texto.Append(StringResources.GetCachedString(1276839415) & Trim(CStr(tRst.Value(StringResources.GetCachedString(1276684804)))) & StringResources.GetCachedString(1276679749))
        Else
            ' A recipient with a non-zero id gets name, document number, address, two contact
            ' fields and a fallback field from the header.
            texto.Append(StringResources.GetCachedString(1276895162) & tRst.Value(StringResources.GetCachedString(1276869894)) & StringResources.GetCachedString(1276679749))
            ' A header field equal to 1 formats the document number with Formata_CPF; any other
            ' value uses Formata_CNPJ and adds one more line. The same test is passed again as a
            ' Boolean to ComputeEntryTotal for each item.
            If Val(tRst.Value(StringResources.GetCachedString(1276895115))) = 1 Then
                texto.Append(StringResources.GetCachedString(1276680332) & NORRARA.Formatacao.Formata_CPF(CStr(tRst.Value(StringResources.GetCachedString(1276895132)))) & StringResources.GetCachedString(1276679749))
            Else
                texto.Append(StringResources.GetCachedString(1276680426) & NORRARA.Formatacao.Formata_CNPJ(CStr(tRst.Value(StringResources.GetCachedString(1276895132)))) & quebralinha & StringResources.GetCachedString(1276679504) & tRst.Value(StringResources.GetCachedString(1276895219)) & StringResources.GetCachedString(1276679749))
            End If
            ' Street, number and complement from the loaded address are joined by MontaEndereco
            ' with a cached separator.
            texto.Append(StringResources.GetCachedString(1276895174) & NORRARA.Enderecos.MontaEndereco(Destino.Rua, Destino.Numero, Destino.Complemento, StringResources.GetCachedString(1276647805)) & StringResources.GetCachedString(1276679749))
            ' Remaining address parts are joined with quebralinha, and Formata_CEP is called with
            ' False.
            texto.Append(StringResources.GetCachedString(1276895188) & Destino.Bairro & quebralinha & StringResources.GetCachedString(1276841135) & Destino.Cidade & quebralinha & StringResources.GetCachedString(1276680192) & Destino.UF & quebralinha & StringResources.GetCachedString(1276841151) & NORRARA.Formatacao.Formata_CEP(Destino.CEP, False) & StringResources.GetCachedString(1276679749))
            texto.Append(StringResources.GetCachedString(1276838790) & tRst.Value(StringResources.GetCachedString(1276895012)) & quebralinha & StringResources.GetCachedString(1276838880) & tRst.Value(StringResources.GetCachedString(1276895032)) & StringResources.GetCachedString(1276679749))
            ' When the first field trims to empty, the second field is printed in its place;
            ' otherwise the first is printed as read.
            texto.Append(StringResources.GetCachedString(1276839415) & If(Trim(CStr(tRst.Value(StringResources.GetCachedString(1276684804)))) = "", tRst.Value(StringResources.GetCachedString(1276894990)), tRst.Value(StringResources.GetCachedString(1276684804))) & quebralinha & StringResources.GetCachedString(1276894832) & tRst.Value(StringResources.GetCachedString(1276895072)) & StringResources.GetCachedString(1276679749))
        End If

        tipoOperacaoEspecial = Val(tRst.Value(StringResources.GetCachedString(1276895092))) = 3

        ' -----------------------------------------------------------------------------------
        ' Itens do documento
        ' -----------------------------------------------------------------------------------
        If cRst IsNot Nothing AndAlso cRst.RecordCount > 0 Then
            ' Opening markup of the item section; it is written only when at least one item row
            ' exists.
            texto.Append(StringResources.GetCachedString(1276895145))
            texto.Append(StringResources.GetCachedString(1276895048))

            ' Totals start at zero for this document.
            totalQuantidade = 0
            totalValor = 0
            totalImpostos = 0
            totalCalculado = 0

            ' Conditional labels become empty strings when hidden; UsaValorAlternativo hides its
            ' column when True, unlike the other flags. With every column shown
            ' (UsaValorAlternativo False, others True) there are 11 columns; with every optional
            ' one hidden, 6 remain.
            colunas = New String() {StringResources.GetCachedString(1276894458), _
                                    StringResources.GetCachedString(1276894401), _
                                    StringResources.GetCachedString(1276894417), _
                                    StringResources.GetCachedString(1276894430), _
                                    If(ExibeClassificacao, StringResources.GetCachedString(1276854135), String.Empty), _
                                    StringResources.GetCachedString(1276894250), _
                                    If(ExibeImpostos, StringResources.GetCachedString(1276854123), String.Empty), _
                                    If(ExibeImpostos, StringResources.GetCachedString(1276894261), String.Empty), _
                                    If(UsaValorAlternativo, String.Empty, StringResources.GetCachedString(1276894212)), _
                                    If(ExibeImpostos, StringResources.GetCachedString(1276894225), String.Empty), _
                                    StringResources.GetCachedString(1276894306)}

            ' Table and first row opened before the header cells are written.
            texto.Append(StringResources.GetCachedString(1276894327))
            texto.Append(StringResources.GetCachedString(1276680178))

            ' Monta cabeçalho das colunas
            tCnt = 0
            ' Only non-empty labels produce a header cell, and each one adds to tCnt, so the count
            ' always matches the visible width.
            For Each coluna In colunas
                If coluna.Length > 0 Then
                    texto.Append(StringResources.GetCachedString(1276680185) & coluna & StringResources.GetCachedString(1276680132))
                    tCnt = tCnt + 1
                End If
            Next
            ' Header row closed; each item row below opens and closes its own row.
            texto.Append(StringResources.GetCachedString(1276680144))

            ' One table row per item; the loop ends only through the MoveNext at its bottom.
            While Not cRst.EOF
                ' When IsFeatureEnabled returns True, both tax values are zero for every item, so
                ' the tax cells show 0 and totalCalculado stays 0.
                If FiscalItemRules.IsFeatureEnabled() Then
                    aliquota = 0
                    valorImposto = 0
                Else
                    ' Rate obtained from the item's classification field; the call also receives
                    ' valorPorUnidade, which steers the branch that follows.
                    aliquota = FiscalItemRules.GetPreviousBalance(CStr(cRst.Value(StringResources.GetCachedString(1276842564))), String.Empty, 0, True, valorPorUnidade)
                    If valorPorUnidade Then
                        ' Per-unit path: an item field, converted by a NORRARA.Numeros member, is
                        ' multiplied by aliquota, and the product is passed with 2 to a Math
                        ' member that is resolved by name.
                        valorImposto = CDbl(NewLateBinding.LateGet(Nothing, GetType(Math), StringResources.GetCachedString(1276848484), New Object() {NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {cRst.Value(StringResources.GetCachedString(1276847112))}, Nothing, Nothing, Nothing) * aliquota, 2}, Nothing, Nothing, Nothing))
                    Else
                        ' Percentage path: a base percentage is resolved from the item code with
                        ' 100 as its default, applied to the converted item value with
                        ' CalculaPercentual, and aliquota is then applied to that base.
                        baseCalculo = FiscalItemRules.ResolveDefaultValue(CStr(cRst.Value(StringResources.GetCachedString(1276684478))), 100)
                        baseCalculo = NORRARA.Numeros.CalculaPercentual(CDbl(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {cRst.Value(StringResources.GetCachedString(1276849739))}, Nothing, Nothing, Nothing)), baseCalculo, False, False)
                        valorImposto = NORRARA.Numeros.CalculaPercentual(baseCalculo, aliquota, False, False)
                    End If
                End If

                ' Sums the same converted item field that the per-unit tax path multiplies.
                totalQuantidade = CDbl(totalQuantidade + NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {cRst.Value(StringResources.GetCachedString(1276847112))}, Nothing, Nothing, Nothing))
                totalValor = CDbl(totalValor + NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {cRst.Value(StringResources.GetCachedString(1276849739))}, Nothing, Nothing, Nothing))
                ' Adds field A × field B × (field C / 100) for each item; for example, 2 × 50 ×
                ' (10 / 100) adds 10.
                totalImpostos = CDbl(totalImpostos + NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {cRst.Value(StringResources.GetCachedString(1276847112))}, Nothing, Nothing, Nothing) * _
                                     NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {cRst.Value(StringResources.GetCachedString(1276848496))}, Nothing, Nothing, Nothing) * _
                                     (NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {cRst.Value(StringResources.GetCachedString(1276848453))}, Nothing, Nothing, Nothing) / 100))
                ' Adds the tax worked out above for this item, which is 0 when the feature check
                ' was True.
                totalCalculado += valorImposto

                ' The description starts with a base field. The detail field is added only when
                ' ExibeDetalhe is set and the field is not blank after trimming, and the
                ' complement follows the same rule with ExibeComplemento. A fixed label and the
                ' item code always close it.
                descricaoItem = CStr(cRst.Value(StringResources.GetCachedString(1276650351)) & _
                                     If(Not ExibeDetalhe OrElse Trim(CStr(cRst.Value(StringResources.GetCachedString(1276648922)))) = "", String.Empty, StringResources.GetCachedString(1276679749) & cRst.Value(StringResources.GetCachedString(1276648922))) & _
                                     If(Not ExibeComplemento OrElse Trim(CStr(cRst.Value(StringResources.GetCachedString(1276645010)))) = "", String.Empty, StringResources.GetCachedString(1276894711) & cRst.Value(StringResources.GetCachedString(1276645010))) & _
                                     StringResources.GetCachedString(1276894660) & cRst.Value(StringResources.GetCachedString(1276684478)))

                ' Uses the recipient's UF and the country as converted by ProcessaSiglaPais; for a
                ' recipient with id 0 these are the session values set earlier.
                valorEntrada = FiscalItemRules.ComputeEntryTotal(CStr(cRst.Value(StringResources.GetCachedString(1276684478))), Val(tRst.Value(StringResources.GetCachedString(1276895115))) = 1, tipoOperacaoEspecial, Destino.UF, NORRARA.Enderecos.ProcessaSiglaPais(Destino.Pais), False)
                ' Only TaxRateA from the rates result is shown, in the second tax column.
                aliquotaItem = FiscalItemRules.ComputeItemRates(CStr(cRst.Value(StringResources.GetCachedString(1276684478))), CStr(cRst.Value(StringResources.GetCachedString(1276842564))), CInt(Val(tRst.Value(StringResources.GetCachedString(1276685264))))).TaxRateA

                texto.Append(StringResources.GetCachedString(1276680178))
                ' First cell: the item code's image from the attachment store, encoded as Base64
                ' with the arguments 1, True and 150.
                texto.Append(StringResources.GetCachedString(1276894677) & AppSession.Session.FieldValues.GetAttachmentStore().EncodeImageBase64(CStr(cRst.Value(StringResources.GetCachedString(1276684478))), 1, True, 150) & StringResources.GetCachedString(1276679197))
                ' Description cell built above.
                texto.Append(StringResources.GetCachedString(1276885811) & descricaoItem & StringResources.GetCachedString(1276679197))
                texto.Append(StringResources.GetCachedString(1276894517) & NewLateBinding.LateGet(Nothing, GetType(Strings), StringResources.GetCachedString(1276840543), New Object() {cRst.Value(StringResources.GetCachedString(1276843879))}, Nothing, Nothing, Nothing) & StringResources.GetCachedString(1276679197))
                ' Fourth fixed cell: a value read to 9 decimals, formatted by FormatUnitCell, then
                ' passed through ValEx with Padrao.
                texto.Append(StringResources.GetCachedString(1276894517) & CStr(NORRARA.Numeros.ValEx(ReportHelper.FormatUnitCell(CStr(cRst.ValueDouble(StringResources.GetCachedString(1276847112), 9)), String.Empty, True), NORRARA.Numeros.TiposNumerosValEx.Padrao)) & StringResources.GetCachedString(1276679197))
                ' Cells from here on must keep the order and conditions of colunas, or the cells
                ' move under the wrong headers.
                If ExibeClassificacao Then
                    texto.Append(StringResources.GetCachedString(1276894517) & cRst.Value(StringResources.GetCachedString(1276842564)) & StringResources.GetCachedString(1276679197))
                End If
                ' One cell is written in either case, matching the unconditional sixth label; the
                ' flag only chooses which item field feeds FormatQuantityCell.
                If UsaValorAlternativo Then
                    texto.Append(StringResources.GetCachedString(1276894517) & ReportHelper.FormatQuantityCell(CStr(cRst.ValueDouble(StringResources.GetCachedString(1276854141), 9)), String.Empty, True) & StringResources.GetCachedString(1276679197))
                Else
                    texto.Append(StringResources.GetCachedString(1276894517) & ReportHelper.FormatQuantityCell(CStr(cRst.ValueDouble(StringResources.GetCachedString(1276848496), 9)), String.Empty, True) & StringResources.GetCachedString(1276679197))
                End If
                ' Two cells, the previous-balance rate and TaxRateA, which match the two labels
                ' shown under ExibeImpostos.
                If ExibeImpostos Then
                    texto.Append(StringResources.GetCachedString(1276894517) & ReportHelper.FormatTwoDecimalsMasked(CStr(aliquota), String.Empty) & StringResources.GetCachedString(1276679197))
                    texto.Append(StringResources.GetCachedString(1276894517) & ReportHelper.FormatTwoDecimalsMasked(CStr(aliquotaItem), String.Empty) & StringResources.GetCachedString(1276679197))
                End If
                ' Matches the label that is shown only when UsaValorAlternativo is False.
                If Not UsaValorAlternativo Then
                    texto.Append(StringResources.GetCachedString(1276894517) & ReportHelper.FormatTwoDecimalsMasked(CStr(cRst.ValueDouble(StringResources.GetCachedString(1276848453), 9)), String.Empty) & StringResources.GetCachedString(1276679197))
                End If
                ' Entry total from ComputeEntryTotal, under the third ExibeImpostos label.
                If ExibeImpostos Then
                    texto.Append(StringResources.GetCachedString(1276894517) & ReportHelper.FormatTwoDecimalsMasked(CStr(valorEntrada), String.Empty) & StringResources.GetCachedString(1276679197))
                End If
                ' Last cell uses FormatTwoDecimals without the mask variant that the other money
                ' cells use.
                texto.Append(StringResources.GetCachedString(1276894517) & ReportHelper.FormatTwoDecimals(CStr(cRst.ValueDouble(StringResources.GetCachedString(1276849739), 9)), String.Empty) & StringResources.GetCachedString(1276679197))
                texto.Append(StringResources.GetCachedString(1276680144))

                ' Moves to the next item row.
                cRst.MoveNext()
            End While

            ' Total do documento
            texto.Append(StringResources.GetCachedString(1276680178))
            ' The number written is the visible column count minus two: 9 when all 11 columns
            ' show, 4 when only 6 do, so the totals row follows the flag-driven width.
            texto.Append(StringResources.GetCachedString(1276894483) & CStr(tCnt - 2) & StringResources.GetCachedString(1276894567))
            texto.Append(StringResources.GetCachedString(1276893940))
            ' The printed total is read from the header row, not from the sums built in the loop.
            texto.Append(StringResources.GetCachedString(1276893745) & ReportHelper.FormatTwoDecimals(CStr(tRst.ValueDouble(StringResources.GetCachedString(1276893796), 9)), String.Empty) & StringResources.GetCachedString(1276679197))
            texto.Append(StringResources.GetCachedString(1276680144))
            ' Closes the item section.
            texto.Append(StringResources.GetCachedString(1276681624))
        End If

        ' The closing fields are written whether or not the item table was produced.
        texto.Append(StringResources.GetCachedString(1276893813))
        texto.Append(StringResources.GetCachedString(1276894123) & AccountingRules.BuildCodeLabel(CInt(Val(tRst.Value(StringResources.GetCachedString(1276848566)))), False) & StringResources.GetCachedString(1276679749))
        ' A header id of zero or less prints fixed text. Otherwise one field is looked up by that
        ' id, with the filter built from CStr(Val(...)).
        texto.Append(StringResources.GetCachedString(1276894138) & If(Val(tRst.Value(StringResources.GetCachedString(1276698553))) <= 0, StringResources.GetCachedString(1276894089), AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276698553), StringResources.GetCachedString(1276644309) & CStr(Val(tRst.Value(StringResources.GetCachedString(1276698553)))), False)) & StringResources.GetCachedString(1276679749))
        ' Written only when the header field has text.
        If tRst.ValueStr(StringResources.GetCachedString(1276853379)).Length > 0 Then
            texto.Append(StringResources.GetCachedString(1276894110) & tRst.ValueStr(StringResources.GetCachedString(1276853379)) & StringResources.GetCachedString(1276679749))
        End If
        ' Second date from the header, formatted through the same late-bound call with
        ' DataCompleta.
        texto.Append(StringResources.GetCachedString(1276894200) & NewLateBinding.LateGet(Nothing, GetType(NORRARA.Formatacao), StringResources.GetCachedString(1276830220), New Object() {tRst.Value(StringResources.GetCachedString(1276824631)), NORRARA.Formatacao.FormatoDatas.DataCompleta}, Nothing, Nothing, Nothing))

        ' A separator, a label and another separator go before the header's free text, which is
        ' added as stored, and only when it is not blank after trimming.
        If Not Trim(CStr(tRst.Value(StringResources.GetCachedString(1276644303)))).Equals(String.Empty) Then
            texto.Append(StringResources.GetCachedString(1276895145))
            texto.Append(StringResources.GetCachedString(1276849558))
            texto.Append(StringResources.GetCachedString(1276895145))
            texto.Append(tRst.Value(StringResources.GetCachedString(1276644303)))
        End If

        ' -----------------------------------------------------------------------------------
        ' Rodapé com os dados da empresa
        ' -----------------------------------------------------------------------------------
        rodape = New System.Text.StringBuilder(StringResources.GetCachedString(1276894170))
        ' The footer is built only from session values and one loaded address, except for the
        ' e-mail when UsaEmailDoDocumento is set.
        rodape.Append(StringResources.GetCachedString(1276895145))
        ' First session field written in upper case.
        rodape.Append(UCase(AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276645214))) & StringResources.GetCachedString(1276679749))

        ' Address loaded for entity type Empresa with id 1, used only for the street line below.
        Origem = AppSession.Session.FieldValues.GetAddressLoader().LoadEndereco(EnderecoService.TipoEntidade.Empresa, 1, EnderecoService.TipoRegistro.Principal)
        rodape.Append(NORRARA.Enderecos.MontaEndereco(Origem.Rua, Origem.Numero, Origem.Complemento, StringResources.GetCachedString(1276647805)) & quebralinha & AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276647716)) & StringResources.GetCachedString(1276685616) & UCase(AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276647743))))

        ' Same choice as for the recipient: a value of 1 uses Formata_CPF; any other uses
        ' Formata_CNPJ plus an extra field.
        If Val(AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276682126))) = 1 Then
            rodape.Append(StringResources.GetCachedString(1276653067) & NORRARA.Formatacao.Formata_CPF(AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276679439))) & quebralinha)
        Else
            rodape.Append(StringResources.GetCachedString(1276653078) & NORRARA.Formatacao.Formata_CNPJ(AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276679439))) & quebralinha & StringResources.GetCachedString(1276679504) & AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276679450)))
        End If
        rodape.Append(StringResources.GetCachedString(1276679749))

        ' Both values are passed through So_Numeros before comparing. When the results are equal,
        ' only the first is printed; when they differ, both are printed, joined by a cached
        ' separator.
        If NORRARA.Formatacao.So_Numeros(AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276679521)), False) = NORRARA.Formatacao.So_Numeros(AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276682164)), False) Then
            rodape.Append(StringResources.GetCachedString(1276893970) & AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276679521)))
        Else
            rodape.Append(StringResources.GetCachedString(1276681707) & AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276679521)) & StringResources.GetCachedString(1276894051) & AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276682164)))
        End If

        ' UsaEmailDoDocumento takes the e-mail from the header row, the same field the first
        ' header block used; otherwise it comes from the session. Either way it is lower-cased.
        emailContato = LCase(If(UsaEmailDoDocumento, tRst.ValueStr(StringResources.GetCachedString(1276853768)), AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276681375))))
        rodape.Append(quebralinha & StringResources.GetCachedString(1276681494) & emailContato)
        ' Last footer field, also lower-cased, followed by the closing text.
        rodape.Append(quebralinha & StringResources.GetCachedString(1276681569) & LCase(AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276681437))) & StringResources.GetCachedString(1276679749))

        Origem = Nothing
        rodape.Append(StringResources.GetCachedString(1276679588))

        tRst = Nothing
        cRst = Nothing

        ' Body and footer go to the pagination routine as separate arguments, along with three
        ' cached strings and fixed numeric and Boolean options.
        Return NORRARA.XHtml.GeraHtmlPaginadoDoc(StringResources.GetCachedString(1276854352), texto.ToString(), 8, 0, String.Empty, rodape.ToString(), String.Empty, StringResources.GetCachedString(1276679601), StringResources.GetCachedString(1276679558), False, False, False, False, String.Empty)
    End Function
End Class
