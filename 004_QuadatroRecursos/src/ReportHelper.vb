''' <summary>
''' Turns query results and session data into report output. It produces fixed-width text pages for
''' a text printer, an HTML table, and spreadsheet or PDF files built through one
''' NORRARA.ArquivosXls sheet, plus the header, address and customer blocks those outputs embed.
''' Each export runs its SQL through AppSession.GetDatabase().TBExecutaSql (the text variant can
''' also take a ready recordset), raises the caller's event with the recordset, derives a mask per
''' column from the field type when the caller passed none, and then walks the records once while a
''' progress popup counts them. BuildReportHeader is called by all four exports; it also fills a
''' ReportHeader value that the spreadsheet and PDF exports lay out above the data. The other
''' helpers build number masks from the AppSession.CurrentState rounding digits, read and write
''' printer settings in the INI file at AppSession.CurrentState.IniFilePath, drive the print
''' selection and preview forms, and send mail through the configured SMTP account.
''' </summary>
Friend Module ReportHelper

    'Formata simbolos. Retorno String.
    'pdblValor -> (Obrigatório) Valor Numérico a ser formatado.
    'pstrFormato -> (Obrigatório) Formato a ser aplicado.
    Public Function FormatTwoDecimals(pdblValor As String, pstrFormato As String) As String
        ' An empty format falls back to Formata_Numeros with two decimals. A non-empty one is used
        ' as the integer-part mask: a cached two-decimal suffix is appended, and FormatEx applies
        ' the result to the value parsed by ValEx. Equals is an instance call, so pstrFormato must
        ' not be Nothing; callers pass String.Empty to get the fallback path.
        If pstrFormato.Equals(String.Empty) Then
            Return NORRARA.Formatacao.Formata_Numeros(pdblValor, 2, False, String.Empty)
        Else
            Return NORRARA.Formatacao.FormatEx(NORRARA.Numeros.ValEx(pdblValor), pstrFormato & StringResources.GetCachedString(1276676894), False, True)
        End If
    End Function
    'Formata simbolos. Retorno String.
    'pdblValor -> (Obrigatório) Valor Numérico a ser formatado.
    'pstrFormato -> (Obrigatório) Formato a ser aplicado.
    Public Function FormatTwoDecimalsMasked(pdblValor As String, pstrFormato As String) As String
        ' Takes the same two paths as FormatTwoDecimals with the same cached suffix, so both
        ' return the same text for the same input and format.
        If pstrFormato.Equals(String.Empty) Then
            Return NORRARA.Formatacao.Formata_Numeros(pdblValor, 2, False, String.Empty)
        Else
            Return NORRARA.Formatacao.FormatEx(NORRARA.Numeros.ValEx(pdblValor), pstrFormato & StringResources.GetCachedString(1276676894), False, True)
        End If
    End Function

    'Formata simbolos. Retorno String.
    'pdblValor -> (Obrigatório) Valor Numérico a ser formatado.
    'pstrFormato -> (Obrigatório) Formato a ser aplicado.
    Public Function FormatFourDecimals(pdblValor As String, pstrFormato As String) As String
        ' Four-decimal version of FormatTwoDecimals. The empty-format path asks Formata_Numeros
        ' for 4 decimals, and the mask path appends a different cached suffix in place of the
        ' two-decimal one. The same precondition holds: pstrFormato must be a string, never
        ' Nothing.
        If pstrFormato.Equals(String.Empty) Then
            Return NORRARA.Formatacao.Formata_Numeros(pdblValor, 4, False, String.Empty)
        Else
            Return NORRARA.Formatacao.FormatEx(NORRARA.Numeros.ValEx(pdblValor), pstrFormato & StringResources.GetCachedString(1276676965), False, True)
        End If
    End Function

    'Formata simbolos. Retorno String.
    'pdblValor -> (Obrigatório) Valor Numérico a ser formatado.
    'pstrFormato -> (Obrigatório) Formato a ser aplicado.
    Public Function FormatFourDecimalsMasked(pdblValor As String, pstrFormato As String) As String
        ' Same two paths and the same four-decimal suffix as FormatFourDecimals.
        If pstrFormato.Equals(String.Empty) Then
            Return NORRARA.Formatacao.Formata_Numeros(pdblValor, 4, False, String.Empty)
        Else
            Return NORRARA.Formatacao.FormatEx(NORRARA.Numeros.ValEx(pdblValor), pstrFormato & StringResources.GetCachedString(1276676965), False, True)
        End If
    End Function
    'Formata simbolos. Retorno String.
    'pdblValor -> (Obrigatório) Valor Numérico a ser formatado.
    'pstrFormato -> (Obrigatório) Formato a ser aplicado.
    Public Function FormatQuantityCell(pdblValor As String, pstrFormato As String, pbolDecimaisConfigurados As Boolean) As String
        ' With configured decimals, the decimal count comes from
        ' AppSession.CurrentState.RoundingDigits. The empty-format path passes it, narrowed by
        ' CShort, to Formata_Numeros. The mask path appends the decimal-mark string and then
        ' StrDup copies of the cached decimal-place character; for example, RoundingDigits 3 gives
        ' the mask, the mark and three such characters. StrDup repeats only the first character of
        ' its string argument. Without configured decimals the method behaves like
        ' FormatFourDecimals.
        If pbolDecimaisConfigurados Then
            If pstrFormato.Equals(String.Empty) Then
                Return NORRARA.Formatacao.Formata_Numeros(pdblValor, CShort(AppSession.CurrentState.RoundingDigits), False, String.Empty)
            Else
                Return NORRARA.Formatacao.FormatEx(NORRARA.Numeros.ValEx(pdblValor), pstrFormato & StringResources.GetCachedString(1276676982) & StrDup(AppSession.CurrentState.RoundingDigits, StringResources.GetCachedString(1276648305)), False, True)
            End If
        Else
            If pstrFormato.Equals(String.Empty) Then
                Return NORRARA.Formatacao.Formata_Numeros(pdblValor, 4, False, String.Empty)
            Else
                Return NORRARA.Formatacao.FormatEx(NORRARA.Numeros.ValEx(pdblValor), pstrFormato & StringResources.GetCachedString(1276676965), False, True)
            End If
        End If
    End Function
    'Formata simbolos. Retorno String.
    'pdblValor -> (Obrigatório) Valor Numérico a ser formatado.
    'pstrFormato -> (Obrigatório) Formato a ser aplicado.
    Public Function FormatUnitCell(pdblValor As String, pstrFormato As String, pbolDecimais3_Or_2 As Boolean) As String
        ' The flag only matters when a mask is given. In that case the number of decimal-place
        ' characters comes from UnitRoundingDigits instead of RoundingDigits; for example,
        ' UnitRoundingDigits 2 appends the mark and two characters. Every empty-format path,
        ' including the one under a true flag, falls back to four decimals through
        ' Formata_Numeros.
        If pbolDecimais3_Or_2 Then
            If pstrFormato.Equals(String.Empty) Then
                Return NORRARA.Formatacao.Formata_Numeros(pdblValor, 4, False, String.Empty)
            Else
                Return NORRARA.Formatacao.FormatEx(NORRARA.Numeros.ValEx(pdblValor), pstrFormato & StringResources.GetCachedString(1276676982) & StrDup(AppSession.CurrentState.UnitRoundingDigits, StringResources.GetCachedString(1276648305)), False, True)
            End If
        Else
            If pstrFormato.Equals(String.Empty) Then
                Return NORRARA.Formatacao.Formata_Numeros(pdblValor, 4, False, String.Empty)
            Else
                Return NORRARA.Formatacao.FormatEx(NORRARA.Numeros.ValEx(pdblValor), pstrFormato & StringResources.GetCachedString(1276676965), False, True)
            End If
        End If
    End Function

    'Retorno String.
    'pbolAdicionarSeparadorDecimal -> (Obrigatório) Adicionar o caracter separador de decimal?
    Public Function BuildDelimiterText(pbolAdicionarSeparadorDecimal As Boolean) As String
        ' Returns the cached decimal-mark string followed by a fixed cached tail when the flag is
        ' set, and only the tail otherwise. This is the same mark string the Format* functions
        ' above put between the integer mask and the decimal places.
        Return If(pbolAdicionarSeparadorDecimal, StringResources.GetCachedString(1276676982), String.Empty) & StringResources.GetCachedString(1276676991)
    End Function

    'Retorno Integer.
    Public Function DefaultPrecision() As Integer
        ' Constant precision, equal to the decimal count FormatTwoDecimals uses on its
        ' empty-format path.
        Return 2
    End Function


    'Retorno String.
    'pbolAdicionarSeparadorDecimal -> (Obrigatório) Adicionar o caracter separador de decimal?
    Public Function BuildFooterDelimiter(pbolAdicionarSeparadorDecimal As Boolean) As String
        ' Built the same way as BuildDelimiterText: the optional decimal mark, then the same
        ' cached tail.
        Return If(pbolAdicionarSeparadorDecimal, StringResources.GetCachedString(1276676982), String.Empty) & StringResources.GetCachedString(1276676991)
    End Function


    'Retorno String.
    'pbolAdicionarSeparadorDecimal -> (Obrigatório) Adicionar o caracter separador de decimal?
    Public Function BuildRuleText(pbolAdicionarSeparadorDecimal As Boolean) As String
        ' Differs from BuildDelimiterText only in its tail. It uses the cached string that
        ' BuildPaddedQuantityText and BuildPaddedUnitText fall back to when configured decimals
        ' are off.
        Return If(pbolAdicionarSeparadorDecimal, StringResources.GetCachedString(1276676982), String.Empty) & StringResources.GetCachedString(1276676932)
    End Function
    'Retorno String.
    'pbolAdicionarSeparadorDecimal -> (Obrigatório) Usar as casas decimais configuradas?
    'pbolAdicionarSeparadorMilhar -> (Obrigatório) Adicionar o prefixo antes das casas?
    Public Function BuildPaddedQuantityText(pbolAdicionarSeparadorDecimal As Boolean, pbolAdicionarSeparadorMilhar As Boolean) As String
        ' The middle part is RoundingDigits copies of the decimal-place character when configured
        ' decimals are requested, or the cached tail shared with BuildRuleText otherwise. With
        ' RoundingDigits 0, StrDup returns an empty middle, and the prefix step below then leaves
        ' out its joining string.
        Dim pstrMiolo As String = If(pbolAdicionarSeparadorDecimal, StrDup(AppSession.CurrentState.RoundingDigits, StringResources.GetCachedString(1276648305)), StringResources.GetCachedString(1276676932))
        ' With the prefix flag set, the result starts with the decimal-place character, followed
        ' by the cached joiner only if the middle is non-empty. For example, RoundingDigits 2 with
        ' both flags gives character, joiner and two characters, while RoundingDigits 0 gives the
        ' single character alone.
        Return If(pbolAdicionarSeparadorMilhar, StringResources.GetCachedString(1276648305) & If(pstrMiolo = String.Empty, String.Empty, StringResources.GetCachedString(1276641373)), String.Empty) & pstrMiolo
    End Function


    'pbolAdicionarSeparadorDecimal -> (Obrigatório) Adicionar o caracter separador de decimal?
    Public Function GetQuantityWidth(pbolAdicionarSeparadorDecimal As Boolean) As Integer
        ' Width that matches BuildPaddedQuantityText: 4 when configured decimals are off,
        ' otherwise the session's current RoundingDigits.
        Return If(Not pbolAdicionarSeparadorDecimal, 4, AppSession.CurrentState.RoundingDigits)
    End Function

    'Retorno String.
    'pbolAdicionarSeparadorDecimal -> (Obrigatório) Usar as casas decimais configuradas?
    'pbolAdicionarSeparadorMilhar -> (Obrigatório) Adicionar o prefixo antes das casas?
    Public Function BuildPaddedUnitText(pbolAdicionarSeparadorDecimal As Boolean, pbolAdicionarSeparadorMilhar As Boolean) As String
        ' Unit version of BuildPaddedQuantityText. Only the count differs, and it is read from
        ' UnitRoundingDigits.
        Dim pstrMiolo As String = If(pbolAdicionarSeparadorDecimal, StrDup(AppSession.CurrentState.UnitRoundingDigits, StringResources.GetCachedString(1276648305)), StringResources.GetCachedString(1276676932))
        ' Same prefix rule as the quantity version: the joiner is omitted exactly when the middle
        ' is empty, which happens with configured decimals and UnitRoundingDigits 0.
        Return If(pbolAdicionarSeparadorMilhar, StringResources.GetCachedString(1276648305) & If(pstrMiolo = String.Empty, String.Empty, StringResources.GetCachedString(1276641373)), String.Empty) & pstrMiolo
    End Function


    'pbolAdicionarSeparadorDecimal -> (Obrigatório) Adicionar o caracter separador de decimal?
    Public Function GetUnitWidth(pbolAdicionarSeparadorDecimal As Boolean) As Integer
        ' Returns 4 when configured decimals are off and UnitRoundingDigits otherwise, matching
        ' BuildPaddedUnitText.
        Return If(Not pbolAdicionarSeparadorDecimal, 4, AppSession.CurrentState.UnitRoundingDigits)
    End Function


    '************************************************************************************* //
    '************************************************************************************* //
    '************************************************************************************* //
    Public Sub PrintRecordsetAsText(pstrTitulo As String, pstrSql As String, pstrCamposVariavel() As String, ByRef pstrPaginas As String(), ByRef pstrPaginasImpressao As String(),
                   pstrCriterios As String, pbolMostrarErros As Boolean, pbolQuebrarLinhas As Boolean, pintMaxLinhas As Integer, ByRef pobjPrinter As NORRARA.Impressao.TextPrinter,
                   revent As EventHandler(Of EventArgs), pbolWait As Boolean, ByRef prsRecordset As NORRARA.Dados.Recordset, pbolDadosEmpresa As Boolean,
                   HTML_Rodape As String)
        ' Paginates a recordset into fixed-width text. Each entry of pstrPaginas is the report
        ' header, the column title block and the rows of one page. pstrPaginasImpressao holds the
        ' same page with printer control strings added, and both arrays are resized together so
        ' index n is page n + 1 in each. When prsRecordset is supplied the SQL is not executed,
        ' but pstrSql is still used to describe the criteria when pstrCriterios is empty.
        ' Exceptions are shown only on request; the pages built so far stay in the arrays.
        Dim pprs As NORRARA.Dados.Recordset
        Dim pintColuna As Short
        Dim pintTamPadraoColuna As Integer
        Dim pstrTitulosCampos As String
        Dim pstrCampo As String, pstrLinhas As String, pstrTitValor As String
        Dim pintPosIni As Integer
        Dim pintColIni As Short, pintColFim As Short
        Dim pintMaxLinhasPag As Integer
        Dim pintTotalRegistros As Integer
        Dim pintSomaLinhas As Integer
        Dim pstrTitulo1 As String, pstrTitulo2 As String
        Dim pstrErro As String
        Dim pintInd As Int32

        Try
            pintTamPadraoColuna = 0
            pstrErro = String.Empty
            pintColFim = 0
            pintColIni = 0
            pprs = Nothing
            ' A printer is created on demand from the session's default device and the text-print
            ' defaults stored for that device. It is handed back through the ByRef parameter, and
            ' a caller-supplied instance is kept as is.
            If pobjPrinter Is Nothing Then
                pobjPrinter = New NORRARA.Impressao.TextPrinter(AppSession.DefaultPrinter.DeviceName, LoadTextPrintDefault(AppSession.DefaultPrinter.DeviceName, True))
            End If
            ' Both arrays start with one empty element. An exit with no recordset and no reported
            ' error returns them like that, and the error path below replaces them with
            ' two-element arrays whose first entry is the message.
            ReDim pstrPaginas(0)
            ReDim pstrPaginasImpressao(0)

            ' Empty criteria are replaced by DescreverCriterios' description of pstrSql, using the
            ' session's table metadata, and trimmed.
            If pstrCriterios = String.Empty Then
                pstrCriterios = Trim(AppSession.GetDatabase().DescreverCriterios(pstrSql, AppSession.DataTables))
            End If

            ' Criteria equal to the cached sentinel skip all the normalisation. pintPosIni then
            ' keeps its default of 0, so no header lines are subtracted from the page.
            If pstrCriterios <> StringResources.GetCachedString(1276644140) Then
                ' The replacement repeats until no occurrence is left, because one Replace pass
                ' can create new matches where replaced text meets its neighbours. Every
                ' occurrence ends up as the separator string that is later counted and used to
                ' split.
                Do While pstrCriterios.Contains(StringResources.GetCachedString(1276644990))
                    pstrCriterios = Replace(pstrCriterios, StringResources.GetCachedString(1276644990), StringResources.GetCachedString(1276644135))
                Loop
                ' Each pass removes two characters while the text ends with the separator, so the
                ' joiner and HTML_Rodape follow the last criterion directly.
                Do While pstrCriterios.EndsWith(StringResources.GetCachedString(1276644135))
                    pstrCriterios = Left(pstrCriterios, pstrCriterios.Length - 2)
                Loop

                ' Criteria and footer are joined with a cached joiner and trimmed. When both are
                ' empty the result is empty and the wrapping below is skipped.
                pstrCriterios = Trim(pstrCriterios & StringResources.GetCachedString(1276644595) & HTML_Rodape)

                If pstrCriterios <> String.Empty Then
                    ' Wrapped at 134 columns, the same width as the page rules, and forced to end
                    ' with the separator so the count equals the number of criteria lines.
                    ' pintPosIni is that count plus one; for example, three wrapped lines give 4,
                    ' which is later subtracted from the lines per page.
                    pstrCriterios = NORRARA.Formatacao.QuebraTexto(pstrCriterios, 134, String.Empty)
                    If Not pstrCriterios.EndsWith(StringResources.GetCachedString(1276644135)) Then
                        pstrCriterios = pstrCriterios & StringResources.GetCachedString(1276644135)
                    End If
                    pintPosIni = NORRARA.Texto.CountStr(pstrCriterios, StringResources.GetCachedString(1276644135), System.StringComparison.CurrentCultureIgnoreCase)
                    pintPosIni = pintPosIni + 1
                End If
            End If

            ' Without a caller recordset the SQL runs here. An error is reported only when nothing
            ' usable came back and the error's lowercased first two characters differ from a
            ' cached code. A recordset with rows is kept even if an error text was also set.
            If prsRecordset Is Nothing Then
                AppSession.GetDatabase().TBExecutaSql(pstrSql, pprs, pstrErro)
                If (pprs Is Nothing OrElse pprs.RecordCount <= 0) AndAlso pstrErro <> String.Empty AndAlso LCase(Left(pstrErro, 2)) <> StringResources.GetCachedString(1276676947) Then
                    ' The error page is a cached prefix, a 134-character rule, a cached joiner and
                    ' the message wrapped at 130 columns. A single 40-wide column mask is
                    ' installed, and the recordset is dropped so the method exits at the next
                    ' check.
                    pstrErro = StringResources.GetCachedString(1276676952) & StrDup(134, StringResources.GetCachedString(1276641573)) & StringResources.GetCachedString(1276676373) & NORRARA.Formatacao.QuebraTexto(pstrErro, 130, String.Empty)

                    ReDim pstrPaginas(1)
                    ReDim pstrPaginasImpressao(1)
                    ReDim pstrCamposVariavel(0)
                    pstrCamposVariavel(0) = StrDup(40, StringResources.GetCachedString(1276676439)) & StringResources.GetCachedString(1276641638)
                    pstrPaginas(0) = pstrErro
                    pstrPaginasImpressao(0) = pstrErro
                    pprs = Nothing
                End If
            Else
                pprs = prsRecordset
            End If
            If pprs Is Nothing Then
                Exit Sub
            End If

            ' The event receives the recordset as sender before masks are derived or any record is
            ' read here.
            If revent IsNot Nothing Then
                revent(pprs, New EventArgs)
            End If

            ' pintTamPadraoColuna adds up the line width only for masks derived below. With
            ' caller-supplied masks it stays 0, and the next check then raises it to 134.
            pintTamPadraoColuna = 0
            If pstrCamposVariavel Is Nothing OrElse pstrCamposVariavel.Count <= 0 Then
                ReDim pstrCamposVariavel(pprs.FieldCount - 1)

                ' Mask per field type: numeric types get one cached numeric mask and dates a
                ' cached date mask. Char and varchar get FieldSize mask characters plus the
                ' trailing marker, and other types get 10 mask characters plus the marker. Boolean
                ' columns get no mask in this text variant.
                For pintColuna = 0 To pprs.FieldCount - 1
                    Select Case pprs.FieldType(pintColuna)
                        Case NORRARA.Dados.TiposDadosDB.wsfCurrency, NORRARA.Dados.TiposDadosDB.wsfDouble, NORRARA.Dados.TiposDadosDB.wsfNumeric
                            pstrCamposVariavel(pintColuna) = StringResources.GetCachedString(1276676447)
                        Case NORRARA.Dados.TiposDadosDB.wsfDate
                            pstrCamposVariavel(pintColuna) = StringResources.GetCachedString(1276643175)
                        Case NORRARA.Dados.TiposDadosDB.wsfChar, NORRARA.Dados.TiposDadosDB.wsfVarChar
                            pstrCamposVariavel(pintColuna) = StrDup(pprs.FieldSize(pintColuna), StringResources.GetCachedString(1276676439)) & StringResources.GetCachedString(1276641638)
                        Case NORRARA.Dados.TiposDadosDB.wsfBoolean
                        Case Else
                            pstrCamposVariavel(pintColuna) = StrDup(10, StringResources.GetCachedString(1276676439)) & StringResources.GetCachedString(1276641638)
                    End Select
                    ' The width adds each mask's length without its trailing marker, plus 2 for
                    ' the gap before every column after the first. For example, masks of 10, 8 and
                    ' 20 characters give 10 + 2 + 8 + 2 + 20 = 42, which the next line raises to
                    ' 134.
                    pintTamPadraoColuna = pintTamPadraoColuna + If(pintColuna = 0, 0, 2) + Len(Replace(pstrCamposVariavel(pintColuna), StringResources.GetCachedString(1276641638), String.Empty))
                Next pintColuna
            End If

            ' Lines narrower than 134, and every line when wrapping is on, use 134 for the rule
            ' width, so rules are at least as wide as the 134-column page header.
            If pbolQuebrarLinhas Or pintTamPadraoColuna < 134 Then pintTamPadraoColuna = 134

            ' When the first field's lowercased name matches a cached marker name, that column is
            ' not printed and output starts at field 1.
            pintColIni = If(LCase(pprs.FieldName(0)) = StringResources.GetCachedString(1276679855), 1, 0)
            pintColFim = pprs.FieldCount
            pintTotalRegistros = pprs.RecordCount

            ' The title block is a rule of pintTamPadraoColuna repetitions of the rule character,
            ' then the title line, then a closing rule, each followed by the separator.
            pstrTitulosCampos = StrDup(pintTamPadraoColuna, StringResources.GetCachedString(1276641573)) & StringResources.GetCachedString(1276644135)

            pstrCampo = String.Empty
            ' Each visible name goes through FormatEx with a mask as wide as its column's own
            ' mask, so titles line up with the values below. Columns whose mask is the sentinel
            ' are skipped, and every column except the last index gets the cached column
            ' separator.
            For pintColuna = pintColIni To pintColFim - 1
                If pstrCamposVariavel(pintColuna) <> StringResources.GetCachedString(1276644140) Then
                    pstrCampo = pstrCampo & NORRARA.Formatacao.FormatEx(pprs.FieldName(pintColuna), StrDup(Len(Replace(pstrCamposVariavel(pintColuna), StringResources.GetCachedString(1276641638), String.Empty)), StringResources.GetCachedString(1276676439)) & StringResources.GetCachedString(1276641638), False, True) & If(pintColuna = pintColFim - 1, String.Empty, StringResources.GetCachedString(1276679867))
                End If
            Next pintColuna

            ' With wrapping on, the title line is wrapped at 134 like each data line later, so
            ' both stay within the page width.
            If pbolQuebrarLinhas Then
                pstrTitulosCampos = pstrTitulosCampos & NORRARA.Formatacao.QuebraTexto(pstrCampo, 134, String.Empty) & StringResources.GetCachedString(1276644135) & StrDup(pintTamPadraoColuna, StringResources.GetCachedString(1276641573)) & StringResources.GetCachedString(1276644135)
            Else
                pstrTitulosCampos = pstrTitulosCampos & pstrCampo & StringResources.GetCachedString(1276644135) & StrDup(pintTamPadraoColuna, StringResources.GetCachedString(1276641573)) & StringResources.GetCachedString(1276644135)
            End If

            pintSomaLinhas = 0
            pstrCampo = String.Empty

            pintInd = 0
            ' Lines per page: an explicit pintMaxLinhas wins. Otherwise CalculateAvailableLines(5)
            ' gives 58 in normal and 98 in condensed mode. The criteria lines in pintPosIni are
            ' subtracted in either case; for example, 63 - 5 - 4 = 54.
            If pintMaxLinhas <= 0 Then
                pintMaxLinhasPag = CalculateAvailableLines(5) - pintPosIni
            Else
                pintMaxLinhasPag = pintMaxLinhas - pintPosIni
            End If
            ' When the header leaves no room for rows, the user is told and only the initial empty
            ' page element is returned.
            If pintMaxLinhasPag <= 0 Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276679808), MsgBoxStyle.Information)
                Exit Sub
            End If

            ' Counts the records written so far. It is compared with RecordCount to decide when
            ' the last page is flushed.
            Dim dblTotalArquivo As Integer = 0

            ' The progress maximum is an estimated page count, or 1 when everything fits on one
            ' page; for example, 250 records at 54 lines gives CInt(4.63) = 5. pbolWait selects
            ' the Show2/Update2/Hide2 family, and every path below closes with the matching Hide
            ' call.
            If pbolWait Then
                AppSession.ProgressPopup.Show2(CInt(If(pintTotalRegistros > pintMaxLinhasPag, pintTotalRegistros / pintMaxLinhasPag, 1)), String.Empty)
            Else
                AppSession.ProgressPopup.Show(CInt(If(pintTotalRegistros > pintMaxLinhasPag, pintTotalRegistros / pintMaxLinhasPag, 1)), StringResources.GetCachedString(1276679719), String.Empty)
            End If

            pstrLinhas = String.Empty

            ' The loop has no condition. It ends only at the Exit Do, once all records are written
            ' and the last page is stored, or through an exception. Pages are flushed at the top
            ' of an iteration, so the final page comes from an extra pass after the last record.
            ' With zero records, the first pass stores a page that holds only the header and
            ' titles, then exits.
            Do
                If pintInd >= pintMaxLinhasPag Or dblTotalArquivo = pintTotalRegistros Then
                    ' Page numbers passed to BuildReportHeader are one-based. The header is built
                    ' twice per page, once for the preview copy and once for the print copy.
                    pstrPaginas(pintSomaLinhas) = BuildReportHeader(pstrTitulo, pstrCriterios, True, pintSomaLinhas + 1, True, False, True, False, pbolDadosEmpresa, Nothing) &
                                                   pstrTitulosCampos & pstrLinhas
                    ' The print copy starts with the printer model's Normal and Compactado
                    ' strings. Unless condensed mode is set in the INI, it ends with a cached page
                    ' terminator.
                    pstrPaginasImpressao(pintSomaLinhas) = pobjPrinter.PrinterModel.Normal & pobjPrinter.PrinterModel.Compactado &
                                                   BuildReportHeader(pstrTitulo, pstrCriterios, True, pintSomaLinhas + 1, True, False, True, False, pbolDadosEmpresa, Nothing) &
                                                   pstrTitulosCampos & pstrLinhas & If(IsCondensedMode(), String.Empty, StringResources.GetCachedString(1276679682))
                    pintSomaLinhas = pintSomaLinhas + 1
                    If pbolWait Then
                        AppSession.ProgressPopup.Update2()
                    Else
                        AppSession.ProgressPopup.Update(-1)
                    End If
                    ' Checked after the page is stored, so the final partial page is kept. Exiting
                    ' before the ReDim leaves both arrays sized exactly to the page count.
                    If dblTotalArquivo >= pintTotalRegistros Then
                        Exit Do
                    End If
                    ' Both arrays grow by one element per new page. ReDim Preserve allocates a new
                    ' array and copies the existing pages into it.
                    If pintSomaLinhas > UBound(pstrPaginas) Then
                        ReDim Preserve pstrPaginas(pintSomaLinhas)
                        ReDim Preserve pstrPaginasImpressao(pintSomaLinhas)
                    End If
                    pstrLinhas = String.Empty
                    pintInd = 0
                End If

                ' Builds one text line per record from the visible columns, in field order.
                pstrTitValor = String.Empty
                For pintColuna = pintColIni To pintColFim - 1
                    If pstrCamposVariavel(pintColuna) <> StringResources.GetCachedString(1276644140) Then
                        pstrTitulo1 = pstrCamposVariavel(pintColuna)
                        pstrTitulo2 = String.Empty
                        ' A mask equal to either cached hour-mask spelling marks an hour column.
                        ' The value is read with ValueDouble using 9 as its second argument,
                        ' converted by ConvDecimalHora, and laid out with a fixed cached mask
                        ' instead of the column's own.
                        If UCase(pstrCamposVariavel(pintColuna)) = StringResources.GetCachedString(1276679695) Or
                                LCase(pstrCamposVariavel(pintColuna)) = StringResources.GetCachedString(1276679707) Then
                            pstrTitulo2 = NORRARA.DataHora.ConvDecimalHora(pprs.ValueDouble(pintColuna, 9))
                            pstrTitulo1 = StringResources.GetCachedString(1276679783)
                        Else
                            pstrTitulo2 = pprs.ValueStr(pintColuna)
                        End If
                        ' Empty values become spaces as wide as the mask without its trailing
                        ' marker, so the later columns stay aligned.
                        If pstrTitulo2 = String.Empty Then
                            pstrTitValor = pstrTitValor & Space(Len(Replace(pstrTitulo1, StringResources.GetCachedString(1276641638), String.Empty))) & If(pintColuna = pintColFim - 1, String.Empty, StringResources.GetCachedString(1276679867))
                        Else
                            ' A value equal to a cached sentinel is blanked, and separators are
                            ' removed so one record cannot break the page line. When FormatEx
                            ' returns Nothing, the cell is padded like an empty value.
                            pstrTitulo2 = NORRARA.Formatacao.FormatEx(Replace(If(pstrTitulo2 = StringResources.GetCachedString(1276679792), String.Empty, pstrTitulo2), StringResources.GetCachedString(1276644135), String.Empty), pstrTitulo1, False, True)
                            If pstrTitulo2 Is Nothing Then
                                pstrTitulo2 = Space(Len(Replace(pstrTitulo1, StringResources.GetCachedString(1276641638), String.Empty)))
                            End If
                            pstrTitValor = pstrTitValor & pstrTitulo2 & If(pintColuna = pintColFim - 1, String.Empty, StringResources.GetCachedString(1276679867))
                        End If
                    End If
                Next pintColuna

                ' With wrapping on, a record line is wrapped at 134. It may then take several
                ' physical lines but still counts as one toward pintMaxLinhasPag.
                If pbolQuebrarLinhas Then
                    pstrLinhas = pstrLinhas & NORRARA.Formatacao.QuebraTexto(Left(pstrTitValor, Len(pstrTitValor)), 134, String.Empty) & StringResources.GetCachedString(1276644135)
                Else
                    pstrLinhas = pstrLinhas & Left(pstrTitValor, Len(pstrTitValor)) & StringResources.GetCachedString(1276644135)
                End If


                pintInd = pintInd + 1
                dblTotalArquivo = dblTotalArquivo + 1

                ' MoveNext also runs after the last record. The next pass finds dblTotalArquivo
                ' equal to RecordCount and flushes before any field is read.
                pprs.MoveNext()
            Loop
            If pbolWait Then
                AppSession.ProgressPopup.Hide2()
            Else
                AppSession.ProgressPopup.Hide()
            End If
            pprs = Nothing
        Catch ex As Exception
            ' Errors are shown only on request. The popup is still hidden with the variant that
            ' opened it, so a failed run does not leave it on screen.
            If pbolMostrarErros Then NORRARA.Geral.ExibeErros(ex)
            If pbolWait Then
                AppSession.ProgressPopup.Hide2()
            Else
                AppSession.ProgressPopup.Hide()
            End If
        End Try
    End Sub
    '************************************************************************************* //
    '************************************************************************************* //
    '************************************************************************************* //
    Public Sub PrintRecordsetAsHtml(pstrTitulo As String, pstrSql As String, pstrCamposVariavel() As String, ByRef pstrHtml As String,
                   pstrCriterios As String, pbolMostrarErros As Boolean, pshortColunaQuebra As Short, pbolPreencherVazios As Boolean, pbolSoma As Boolean,
                   pbolCores As Boolean, pshortTamLetras As Short, pshortColunaGrupo As Short, revent As EventHandler(Of EventArgs),
                   pstrTituloHtml As String, HTML_Rodape As String)
        ' Builds a complete paginated HTML document in pstrHtml. It has one header row of field
        ' names and one table row per record, styled by column type, with optional row colours,
        ' group separators and an alternating break class. Unlike the text variant it always runs
        ' pstrSql. On a reported error pstrHtml gets a cached prefix plus the message or exception
        ' text. When the query yields no recordset and no error, pstrHtml is left as it was.
        Dim pprs As NORRARA.Dados.Recordset
        Dim pintColuna As Short
        Dim pstrCampo As String
        Dim pstrErro As String
        Dim pintColIni As Integer, pintColFim As Integer
        Dim pintTotalRegistros As Integer
        Dim pstrFormato As String, pstrValor As String, pstrPrimeiro As String
        Dim pstrCor As String, pstrPrefixo As String, pstrClasse As String, pstrEstilo As String
        Dim pbolFormataDataHora As Boolean

        Try
            If pstrCriterios = String.Empty Then
                pstrCriterios = Trim(AppSession.GetDatabase().DescreverCriterios(pstrSql, AppSession.DataTables))
            End If

            ' Same criteria normalisation as the text variant, but without wrapping. A trailing
            ' separator is appended, and every separator is then replaced by a cached markup
            ' string, so each criterion shows as its own line.
            If pstrCriterios <> StringResources.GetCachedString(1276644140) Then
                Do While pstrCriterios.Contains(StringResources.GetCachedString(1276644990))
                    pstrCriterios = Replace(pstrCriterios, StringResources.GetCachedString(1276644990), StringResources.GetCachedString(1276644135))
                Loop
                Do While pstrCriterios.EndsWith(StringResources.GetCachedString(1276644135))
                    pstrCriterios = Left(pstrCriterios, pstrCriterios.Length - 2)
                Loop

                pstrCriterios = Trim(pstrCriterios & StringResources.GetCachedString(1276644595) & HTML_Rodape)

                If pstrCriterios.Length > 0 Then
                    pstrCriterios = pstrCriterios & StringResources.GetCachedString(1276644135)
                    pstrCriterios = Replace(pstrCriterios, StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276679749))
                End If
            End If

            pstrErro = String.Empty
            pprs = Nothing
            AppSession.GetDatabase().TBExecutaSql(pstrSql, pprs, pstrErro)

            ' An error is surfaced only when no rows came back and the error's prefix is not the
            ' ignored cached code. The markup is stored in pstrHtml and the method exits at the
            ' next check.
            If pprs Is Nothing OrElse pprs.RecordCount <= 0 Then
                If pstrErro <> String.Empty AndAlso LCase(Left(pstrErro, 2)) <> StringResources.GetCachedString(1276676947) Then
                    pstrHtml = StringResources.GetCachedString(1276679766) & Replace(pstrErro, StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276679749))
                    pprs = Nothing
                End If
            End If
            If pprs Is Nothing Then
                Exit Sub
            End If

            If revent IsNot Nothing Then
                revent(pprs, New EventArgs)
            End If

            ' Derives masks like the text variant, except that boolean columns get one of two
            ' cached masks, chosen by whether the lowercased field name contains a cached
            ' substring.
            If pstrCamposVariavel Is Nothing OrElse pstrCamposVariavel.Count <= 0 Then
                ReDim pstrCamposVariavel(pprs.FieldCount - 1)

                For pintColuna = 0 To pprs.FieldCount - 1
                    Select Case pprs.FieldType(pintColuna)
                        Case NORRARA.Dados.TiposDadosDB.wsfCurrency, NORRARA.Dados.TiposDadosDB.wsfDouble, NORRARA.Dados.TiposDadosDB.wsfNumeric
                            pstrCamposVariavel(pintColuna) = StringResources.GetCachedString(1276676447)
                        Case NORRARA.Dados.TiposDadosDB.wsfDate
                            pstrCamposVariavel(pintColuna) = StringResources.GetCachedString(1276643175)
                        Case NORRARA.Dados.TiposDadosDB.wsfBoolean
                            If pprs.FieldName(pintColuna).ToLower.Contains(StringResources.GetCachedString(1276680119)) Then
                                pstrCamposVariavel(pintColuna) = StringResources.GetCachedString(1276680068)
                            Else
                                pstrCamposVariavel(pintColuna) = StringResources.GetCachedString(1276680094)
                            End If
                        Case NORRARA.Dados.TiposDadosDB.wsfChar, NORRARA.Dados.TiposDadosDB.wsfVarChar
                            pstrCamposVariavel(pintColuna) = StrDup(pprs.FieldSize(pintColuna), StringResources.GetCachedString(1276676439)) & StringResources.GetCachedString(1276641638)
                        Case Else
                            pstrCamposVariavel(pintColuna) = StrDup(10, StringResources.GetCachedString(1276676439)) & StringResources.GetCachedString(1276641638)
                    End Select
                Next pintColuna
            End If

            ' A first column named like the cached marker is left out of the table, but its value
            ' still drives the row colours below; pintColIni <> 0 is the test for that.
            pintColIni = If(LCase(pprs.FieldName(0)) = StringResources.GetCachedString(1276679855), 1, 0)
            pintColFim = pprs.FieldCount
            pintTotalRegistros = pprs.RecordCount

            ' pstrCampo collects the header row: a row-opening string, one cell per trimmed
            ' visible field name, and a row-closing string. It is passed to GeraHtmlPaginadoTabela
            ' separately from the data rows.
            pstrCampo = StringResources.GetCachedString(1276680178)
            For pintColuna = pintColIni To pintColFim - 1
                If pstrCamposVariavel(pintColuna) <> StringResources.GetCachedString(1276644140) Then
                    pstrCampo = pstrCampo & StringResources.GetCachedString(1276680185) & Trim(pprs.FieldName(pintColuna)) & StringResources.GetCachedString(1276680132)
                End If
            Next pintColuna
            pstrCampo = pstrCampo & StringResources.GetCachedString(1276680144)

            ' The progress maximum is the record count, and each row advances it by one.
            AppSession.ProgressPopup.Show(pintTotalRegistros, StringResources.GetCachedString(1276679719), String.Empty)

            ' State carried across rows: pstrQuebra is the current alternating class,
            ' pstrValorQuebra the last value seen in the break column, and pstrAuxGrupo the
            ' current group key. pbolPrimeiraQuebra suppresses the separator before the first
            ' group.
            Dim pstrQuebra As String = String.Empty
            Dim pstrValorQuebra As String = String.Empty
            Dim pstrAuxGrupo As String = String.Empty
            Dim pbolPrimeiraQuebra As Boolean = True
            Dim pstrLinhas As New System.Text.StringBuilder

            Do While Not pprs.EOF
                ' When the grouping column's trimmed, lowercased value changes, a cached separator
                ' row is appended first, except before the first group. For example, the values A,
                ' a, B start groups at the first and third rows only, because A and a are equal
                ' after LCase.
                If pshortColunaGrupo <> -1 Then
                    If LCase(Trim(NORRARA.Validacoes.NaoNulo(pprs.Value(pshortColunaGrupo), String.Empty))) <> pstrAuxGrupo Then
                        If Not pbolPrimeiraQuebra Then pstrLinhas.Append(StringResources.GetCachedString(1276680156))
                        pbolPrimeiraQuebra = False
                        pstrAuxGrupo = LCase(Trim(NORRARA.Validacoes.NaoNulo(pprs.Value(pshortColunaGrupo), String.Empty)))
                    End If
                End If
                pstrLinhas.Append(StringResources.GetCachedString(1276680178))
                pstrCor = String.Empty
                ' A row colour is chosen only with pbolCores and a hidden first column, and only
                ' from that column's value. A number below -1 gets one colour. Otherwise a value
                ' that does not start with the cached decimal-place character gets a second colour
                ' unless pbolSoma is set. Otherwise a value that does not end with that character
                ' gets the second colour only when pbolSoma is set.
                If pbolCores AndAlso pintColIni <> 0 Then
                    If CShort(NORRARA.Numeros.Val(NORRARA.Validacoes.NaoNulo(pprs.Value(0), String.Empty))) < -1 Then
                        pstrCor = StringResources.GetCachedString(1276679949)
                    ElseIf Left(NORRARA.Validacoes.NaoNulo(pprs.Value(0), String.Empty), 1) <> StringResources.GetCachedString(1276648305) AndAlso Not pbolSoma Then
                        pstrCor = StringResources.GetCachedString(1276680050)
                    ElseIf Right(NORRARA.Validacoes.NaoNulo(pprs.Value(0), String.Empty), 1) <> StringResources.GetCachedString(1276648305) Then
                        If pbolSoma Then
                            pstrCor = StringResources.GetCachedString(1276680050)
                        End If
                    End If
                End If

                For pintColuna = pintColIni To pintColFim - 1
                    pstrFormato = pstrCamposVariavel(pintColuna)
                    If pstrFormato <> StringResources.GetCachedString(1276644140) Then
                        pstrValor = Nothing
                        pbolFormataDataHora = False
                        ' Hour masks convert the numeric value with ConvDecimalHora and skip the
                        ' FormatEx step below. Their cells get the same cached class as the second
                        ' character group.
                        If pstrFormato.Equals(StringResources.GetCachedString(1276679695), StringComparison.InvariantCultureIgnoreCase) OrElse pstrFormato.Equals(StringResources.GetCachedString(1276679707), StringComparison.InvariantCultureIgnoreCase) Then
                            pstrValor = NORRARA.DataHora.ConvDecimalHora(NORRARA.Numeros.ValEx(NORRARA.Validacoes.NaoNulo(pprs.Value(pintColuna), String.Empty)))
                            pbolFormataDataHora = True
                        Else
                            pstrValor = NORRARA.Validacoes.NaoNulo(pprs.Value(pintColuna), String.Empty)
                        End If
                        pstrValor = pstrValor.Trim
                        ' Values equal to either cached sentinel are treated as empty, so they
                        ' take the path that sets no class.
                        If pstrValor.Equals(StringResources.GetCachedString(1276679792)) OrElse pstrValor.Equals(StringResources.GetCachedString(1276642705)) Then pstrValor = String.Empty
                        ' pstrQuebra toggles between a cached class and empty each time the break
                        ' column's value changes; for example, the values A, A, B, C give class,
                        ' class, none, class. The toggle happens while that column is processed,
                        ' so cells to its left in the same row keep the previous state. The class
                        ' then applies to every later cell until the next change.
                        If pshortColunaQuebra <> -1 AndAlso pshortColunaQuebra = pintColuna AndAlso Not pstrValor.Equals(pstrValorQuebra) Then
                            pstrQuebra = If(pstrQuebra = String.Empty, StringResources.GetCachedString(1276680019), String.Empty)
                            pstrValorQuebra = pstrValor
                        End If
                        If pbolPreencherVazios AndAlso pstrValor.Length = 0 Then pstrValor = StringResources.GetCachedString(1276641373)

                        ' Each loop repeats its Replace until the pattern is gone. A value that is
                        ' reduced to exactly the replacement string is then treated as empty.
                        Do While InStr(1, pstrValor, StringResources.GetCachedString(1276679336)) <> 0
                            pstrValor = Replace(pstrValor, StringResources.GetCachedString(1276679336), StringResources.GetCachedString(1276641373))
                        Loop
                        If pstrValor = StringResources.GetCachedString(1276641373) Then pstrValor = String.Empty
                        Do While InStr(1, pstrValor, StringResources.GetCachedString(1276679345)) <> 0
                            pstrValor = Replace(pstrValor, StringResources.GetCachedString(1276679345), StringResources.GetCachedString(1276648436))
                        Loop
                        If pstrValor = StringResources.GetCachedString(1276648436) Then pstrValor = String.Empty

                        pstrPrefixo = String.Empty
                        pstrClasse = String.Empty
                        If pstrValor = String.Empty Then
                            pstrPrefixo = String.Empty
                            pstrClasse = String.Empty
                        Else
                            ' Non-hour values have their separators turned into the markup string,
                            ' are formatted with the column mask and are trimmed. The cell class
                            ' comes from the mask's first character: the same two character groups
                            ' that pick Right and Center alignment in the spreadsheet exports pick
                            ' the first two classes here.
                            If Not pbolFormataDataHora Then
                                pstrValor = Trim(NORRARA.Formatacao.FormatEx(Replace(pstrValor, StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276679749)), pstrFormato, False, False))

                                pstrPrimeiro = Left(Trim(pstrFormato), 1)

                                Select Case pstrPrimeiro
                                    Case StringResources.GetCachedString(1276649005), StringResources.GetCachedString(1276648305), StringResources.GetCachedString(1276641373), StringResources.GetCachedString(1276644857)
                                        pstrClasse = StringResources.GetCachedString(1276679326)
                                    Case StringResources.GetCachedString(1276679358), StringResources.GetCachedString(1276679302), StringResources.GetCachedString(1276679310), StringResources.GetCachedString(1276679318)
                                        pstrClasse = StringResources.GetCachedString(1276679415)
                                    Case Else
                                        pstrClasse = StringResources.GetCachedString(1276679373)
                                End Select
                            Else
                                pstrClasse = StringResources.GetCachedString(1276679415)
                            End If
                            pstrPrefixo = If(Len(pstrFormato) <= 10, String.Empty, String.Empty)
                        End If

                        ' The style joins row colour, class and break class. It is wrapped in
                        ' cached opening and closing strings only when something is set, so plain
                        ' cells carry no style attribute.
                        pstrEstilo = pstrCor & pstrPrefixo & pstrClasse & pstrQuebra

                        If pstrEstilo.Length > 0 Then
                            pstrEstilo = StringResources.GetCachedString(1276679205) & pstrEstilo & StringResources.GetCachedString(1276679220)
                        End If

                        ' Separators still present, for example in hour values that skipped the
                        ' earlier replacement, are converted here so each cell holds a single
                        ' markup line.
                        If pstrValor.Contains(StringResources.GetCachedString(1276644135)) Then
                            pstrValor = Replace(pstrValor, StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276679749))
                        End If

                        pstrLinhas.Append(StringResources.GetCachedString(1276679228) & pstrEstilo & StringResources.GetCachedString(1276679189) & pstrValor & StringResources.GetCachedString(1276679197))

                    End If
                Next pintColuna
                pstrLinhas.Append(StringResources.GetCachedString(1276680144))
                AppSession.ProgressPopup.Update(-1)
                pprs.MoveNext()
            Loop

            If pstrTituloHtml.Length > 0 Then pstrTituloHtml = StringResources.GetCachedString(1276679273) & pstrTituloHtml & StringResources.GetCachedString(1276679588)

            ' The page header comes from BuildReportHeader in script mode: no page number (-1),
            ' date and logo on, company details off. The column count passed is FieldCount, which
            ' includes a hidden first column, and the width comes from GetLineWidth.
            pstrHtml = NORRARA.XHtml.GeraHtmlPaginadoTabela(pstrTitulo, String.Empty, pstrCampo, pstrLinhas.ToString, BuildReportHeader(pstrTitulo, pstrCriterios, True, -1, True, True, True, False, False, Nothing), pintColFim, True, False, String.Empty, GetLineWidth(), String.Empty, pstrTituloHtml, StringResources.GetCachedString(1276679601), StringResources.GetCachedString(1276679558), String.Empty)
            AppSession.ProgressPopup.Hide()
            pprs = Nothing
        Catch ex As Exception
            AppSession.ProgressPopup.Hide()
            ' The exception text becomes the HTML, with separators converted, so the caller can
            ' display it in place of the report.
            pstrHtml = StringResources.GetCachedString(1276679766) & Replace(ex.ToString, StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276679749))
            If pbolMostrarErros Then NORRARA.Geral.ExibeErros(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Value type filled by BuildReportHeader through its ByRef argument. The spreadsheet and PDF
    ''' exports place its fields in the rows above the column titles.
    ''' </summary>
    Public Structure ReportHeader
        ''' <summary>
        ''' Nothing unless a logo was requested and the session holds a picture.
        ''' </summary>
        Public Logo As Image
        ''' <summary>
        ''' Company name, followed by the document, accountant, phone and sector fields when
        ''' BuildReportHeader is asked for company data.
        ''' </summary>
        Public CompanyInfo As String
        Public Title As String
        ''' <summary>
        ''' Empty when BuildReportHeader gets pbolMostrarData False. Otherwise it holds a cached
        ''' label, the current date and the time from Formata_Hora.
        ''' </summary>
        Public GeneratedAt As String
        ''' <summary>
        ''' Criteria text exactly as passed to BuildReportHeader, separators included; the exports
        ''' split it into one row per part.
        ''' </summary>
        Public Criteria As String
    End Structure

    ''' <summary>
    ''' Writes the query result to a spreadsheet in a temporary file and opens it with ExecutarCMD.
    ''' The sheet has header rows at the top, a bordered title row, one bordered row per record and
    ''' optional closing text below. Unlike the HTML variant, the first column is printed even when
    ''' it is the marker column. Only columns whose mask is the sentinel are left out, and the rest
    ''' are packed left. The sheet is disposed on both success and failure.
    ''' </summary>
    Public Sub ExportRecordsetExcel(pstrTitulo As String, pstrSql As String, pstrCamposVariavel() As String, pstrCriterios As String,
                     pbolMostrarErros As Boolean, pshortColunaQuebra As Short, pbolPreencherVazios As Boolean, pbolSoma As Boolean, pbolCores As Boolean,
                     pshortTamColunas As Short, pshortTamLetras As Short, revent As EventHandler(Of EventArgs), pstrTextoFinal As String,
                     HTML_Rodape As String)

        Dim objMatriz As NORRARA.ArquivosXls = Nothing
        Try
            If pstrCriterios = String.Empty Then
                pstrCriterios = Trim(AppSession.GetDatabase().DescreverCriterios(pstrSql, AppSession.DataTables))
            End If

            If pstrCriterios <> StringResources.GetCachedString(1276644140) Then
                ' Criteria that contain markup are converted first: three cached tag strings
                ' become the joiner, and HtmlComoTexto turns the rest into plain text. The same
                ' repeated replacement as in the other exports then normalises the separators.
                If Not NORRARA.XHtml.TemHtmlOuXml(pstrCriterios) Then
                    Do While pstrCriterios.Contains(StringResources.GetCachedString(1276644990))
                        pstrCriterios = Replace(pstrCriterios, StringResources.GetCachedString(1276644990), StringResources.GetCachedString(1276644135))
                    Loop
                Else
                    pstrCriterios = NORRARA.Texto.ReplaceStr(pstrCriterios, New String() {StringResources.GetCachedString(1276679570), StringResources.GetCachedString(1276679577), StringResources.GetCachedString(1276679749)}, StringResources.GetCachedString(1276644595), True)
                    pstrCriterios = NORRARA.XHtml.HtmlComoTexto(pstrCriterios)
                    Do While pstrCriterios.Contains(StringResources.GetCachedString(1276644990))
                        pstrCriterios = Replace(pstrCriterios, StringResources.GetCachedString(1276644990), StringResources.GetCachedString(1276644135))
                    Loop
                End If

                Do While pstrCriterios.EndsWith(StringResources.GetCachedString(1276644135))
                    pstrCriterios = Left(pstrCriterios, pstrCriterios.Length - 2)
                Loop

                pstrCriterios = Trim(pstrCriterios & StringResources.GetCachedString(1276644595) & HTML_Rodape)
                If pstrCriterios.Length > 0 Then
                    pstrCriterios = pstrCriterios & StringResources.GetCachedString(1276644135)
                End If
            End If

            ' Unlike the text export there is no +1 here, because a trailing separator was just
            ' appended; two criteria lines give 2. That count moves every sheet row down by the
            ' same number.
            Dim pintPosIni As Integer = NORRARA.Texto.CountStr(pstrCriterios, StringResources.GetCachedString(1276644135), System.StringComparison.CurrentCultureIgnoreCase)
            Dim pstrErro As String, pprs As NORRARA.Dados.Recordset
            pstrErro = String.Empty
            pprs = Nothing
            AppSession.GetDatabase().TBExecutaSql(pstrSql, pprs, pstrErro)

            ' Errors are shown with a cached prefix only when no rows came back, the prefix test
            ' passes and pbolMostrarErros is set. A recordset with zero rows and no error still
            ' produces a sheet holding only the titles.
            If pprs Is Nothing OrElse pprs.RecordCount <= 0 Then
                If pstrErro <> String.Empty AndAlso LCase(Left(pstrErro, 2)) <> StringResources.GetCachedString(1276676947) Then
                    pstrErro = StringResources.GetCachedString(1276679653) & pstrErro
                    If pbolMostrarErros Then
                        NORRARA.Geral.ExibeErros(pstrErro)
                    End If
                    pprs = Nothing
                End If
            End If
            If pprs Is Nothing Then
                Exit Sub
            End If

            If revent IsNot Nothing Then
                revent(pprs, New EventArgs)
            End If

            If pstrCamposVariavel Is Nothing OrElse pstrCamposVariavel.Count <= 0 Then
                ReDim pstrCamposVariavel(pprs.FieldCount - 1)

                For pintColuna As Short = 0 To CShort(pprs.FieldCount - 1)
                    Select Case pprs.FieldType(pintColuna)
                        Case NORRARA.Dados.TiposDadosDB.wsfCurrency, NORRARA.Dados.TiposDadosDB.wsfDouble, NORRARA.Dados.TiposDadosDB.wsfNumeric
                            pstrCamposVariavel(pintColuna) = StringResources.GetCachedString(1276676447)
                        Case NORRARA.Dados.TiposDadosDB.wsfDate
                            pstrCamposVariavel(pintColuna) = StringResources.GetCachedString(1276643175)
                        Case NORRARA.Dados.TiposDadosDB.wsfBoolean
                            If pprs.FieldName(pintColuna).ToLower.Contains(StringResources.GetCachedString(1276680119)) Then
                                pstrCamposVariavel(pintColuna) = StringResources.GetCachedString(1276680068)
                            Else
                                pstrCamposVariavel(pintColuna) = StringResources.GetCachedString(1276680094)
                            End If
                        Case NORRARA.Dados.TiposDadosDB.wsfChar, NORRARA.Dados.TiposDadosDB.wsfVarChar
                            pstrCamposVariavel(pintColuna) = StrDup(pprs.FieldSize(pintColuna), StringResources.GetCachedString(1276676439)) & StringResources.GetCachedString(1276641638)
                        Case Else
                            pstrCamposVariavel(pintColuna) = StrDup(10, StringResources.GetCachedString(1276676439)) & StringResources.GetCachedString(1276641638)
                    End Select
                Next pintColuna
            End If

            Dim pcorLinha As Color
            Dim pcorBorda As Color = Color.Gray
            Dim pbolSegue As Boolean
            ' True when the first field is the cached marker column. Here it only enables row
            ' colouring; the column itself is still written.
            Dim pbolSoma1 As Boolean = LCase(pprs.FieldName(0)) = StringResources.GetCachedString(1276679855)

            Dim pintColFim As Int32 = pprs.FieldCount
            Dim pintRecFim As Int32 = pprs.RecordCount


            ' The sheet is created with an empty argument and a cached default font at size 10,
            ' and its title is the report title.
            objMatriz = New NORRARA.ArquivosXls(String.Empty)
            objMatriz.SetDefaultFont(StringResources.GetCachedString(1276679619), 10)
            objMatriz.Title = pstrTitulo

            Dim pstrHeaderLetter As String = String.Empty

            Dim pintColunasOcultas As Integer = 0
            ' The title row is at 7 + pintPosIni, which leaves the rows above for the header block
            ' written at the end. Data starts on the next row.
            Dim pintLinhaCabecalho As Integer = 7 + pintPosIni
            Dim intlinha As Integer
            Dim col As Short
            Dim pstrTitulo1 As String, pstrTitulo2 As String, pstrValor As String, pstrParte As String

            ' objLinhasTotalColunas(col) holds the number of hidden columns before field col, and
            ' each visible field maps to letter index col + 2 - hidden. For example, the masks
            ' visible, hidden, visible give counts 0, 0, 1 and indexes 2 and 3. Because the hidden
            ' count never exceeds col, field data never uses the first sheet column.
            Dim objLinhasTotalColunas As List(Of Integer) = New List(Of Integer)

            For col = 0 To CShort(pintColFim - 1)
                objLinhasTotalColunas.Add(pintColunasOcultas)
                If pstrCamposVariavel(col) = StringResources.GetCachedString(1276644140) Then
                    pintColunasOcultas = pintColunasOcultas + 1
                Else
                    pstrHeaderLetter = NORRARA.Formatacao.NumeroInteiroEmLetras(col + 2 - objLinhasTotalColunas(col), True)
                    ' Title cells get the trimmed field name, a regular gray border and a fixed
                    ' fill colour.
                    objMatriz.Text(pstrHeaderLetter, pintLinhaCabecalho) = Trim(pprs.FieldName(col))
                    objMatriz.CellBorder(pstrHeaderLetter, pintLinhaCabecalho, NORRARA.ArquivosXls.Border.Regular_Border, pcorBorda)
                    objMatriz.CellColor(pstrHeaderLetter, pintLinhaCabecalho, Nothing, Color.FromArgb(14737632))
                End If
            Next col
            ' Progress counts records. The popup is hidden before saving and again in the catch
            ' block.
            AppSession.ProgressPopup.Show(pintRecFim, StringResources.GetCachedString(1276679719), String.Empty)
            intlinha = pintLinhaCabecalho + 1

            Do While Not pprs.EOF
                'Cores
                pcorLinha = Color.Transparent
                ' Same colour rules as the HTML export, applied as the cell fill: a marker value
                ' below -1 gives one colour, and the second colour depends on the first or last
                ' character of the marker value and on pbolSoma. Rows that match no rule stay
                ' transparent.
                If pbolCores Then
                    If pbolSoma1 Then
                        If CShort(NORRARA.Numeros.Val(NORRARA.Validacoes.NaoNulo(pprs.Value(0), String.Empty))) < -1 Then
                            pcorLinha = Color.FromArgb(15197109)
                        ElseIf Left(NORRARA.Validacoes.NaoNulo(pprs.Value(0), String.Empty), 1) <> StringResources.GetCachedString(1276648305) AndAlso Not pbolSoma Then
                            pcorLinha = Color.FromArgb(14737632)
                        ElseIf Right(NORRARA.Validacoes.NaoNulo(pprs.Value(0), String.Empty), 1) <> StringResources.GetCachedString(1276648305) Then
                            If pbolSoma Then
                                pcorLinha = Color.FromArgb(14737632)
                            End If
                        End If
                    End If
                End If
                For col = 0 To CShort(pintColFim - 1)
                    pstrTitulo1 = pstrCamposVariavel(col)
                    If pstrTitulo1 <> StringResources.GetCachedString(1276644140) Then
                        pstrValor = Nothing
                        pbolSegue = False
                        ' Hour masks are converted with ConvDecimalHora, skip FormatEx and are
                        ' centred.
                        If pstrTitulo1.Equals(StringResources.GetCachedString(1276679695), StringComparison.InvariantCultureIgnoreCase) OrElse pstrTitulo1.Equals(StringResources.GetCachedString(1276679707), StringComparison.InvariantCultureIgnoreCase) Then
                            pstrValor = NORRARA.DataHora.ConvDecimalHora(NORRARA.Numeros.ValEx(NORRARA.Validacoes.NaoNulo(pprs.Value(col), String.Empty)))
                            pbolSegue = True
                        Else
                            pstrValor = NORRARA.Validacoes.NaoNulo(pprs.Value(col), String.Empty)
                        End If

                        pstrValor = pstrValor.Trim
                        ' Same cleanup as the HTML export: sentinel values, and values that reduce
                        ' to the bare replacement string, become empty.
                        If pstrValor.Equals(StringResources.GetCachedString(1276679792)) OrElse pstrValor.Equals(StringResources.GetCachedString(1276642705)) Then pstrValor = String.Empty

                        If pbolPreencherVazios AndAlso pstrValor.Length = 0 Then pstrValor = StringResources.GetCachedString(1276641373)
                        Do While InStr(1, pstrValor, StringResources.GetCachedString(1276679336)) <> 0
                            pstrValor = Replace(pstrValor, StringResources.GetCachedString(1276679336), StringResources.GetCachedString(1276641373))
                        Loop
                        If pstrValor = StringResources.GetCachedString(1276641373) Then pstrValor = String.Empty

                        Do While InStr(1, pstrValor, StringResources.GetCachedString(1276679345)) <> 0
                            pstrValor = Replace(pstrValor, StringResources.GetCachedString(1276679345), StringResources.GetCachedString(1276648436))
                        Loop
                        If pstrValor = StringResources.GetCachedString(1276648436) Then pstrValor = String.Empty

                        Dim pbolAjustarTexto As Boolean = False
                        Dim psisAlignhora As HorizontalAlignment = HorizontalAlignment.Left

                        ' Non-empty, non-hour values have separators replaced by the joiner before
                        ' formatting, so each cell holds one line. Alignment is Right or Center by
                        ' the mask's first character, and Left otherwise. Empty cells still get a
                        ' border, fill and alignment, so the grid has no gaps.
                        If pstrValor <> String.Empty Then
                            If pbolSegue Then
                                psisAlignhora = HorizontalAlignment.Center
                            Else
                                pstrValor = Trim(NORRARA.Formatacao.FormatEx(Replace(pstrValor, StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276644595)), pstrTitulo1, False, False))
                                pstrTitulo2 = Left(Trim(pstrTitulo1), 1)
                                Select Case pstrTitulo2
                                    Case StringResources.GetCachedString(1276649005), StringResources.GetCachedString(1276648305), StringResources.GetCachedString(1276641373), StringResources.GetCachedString(1276644857)
                                        psisAlignhora = HorizontalAlignment.Right
                                    Case StringResources.GetCachedString(1276679358), StringResources.GetCachedString(1276679302), StringResources.GetCachedString(1276679310), StringResources.GetCachedString(1276679318)
                                        psisAlignhora = HorizontalAlignment.Center
                                End Select
                            End If
                        End If
                        ' Same letter mapping as the title row, so each value sits under its own
                        ' title.
                        Dim col_letter As String = NORRARA.Formatacao.NumeroInteiroEmLetras(col + 2 - objLinhasTotalColunas(col), True)
                        objMatriz.Text(col_letter, intlinha) = pstrValor
                        objMatriz.CellBorder(col_letter, intlinha, NORRARA.ArquivosXls.Border.Regular_Border, pcorBorda)
                        objMatriz.CellColor(col_letter, intlinha, Nothing, pcorLinha)
                        objMatriz.CellAlign(col_letter, intlinha, psisAlignhora, pbolAjustarTexto)
                    End If
                Next col

                intlinha = intlinha + 1
                AppSession.ProgressPopup.Update(-1)
                pprs.MoveNext()
            Loop
            pprs = Nothing
            ' Columns are sized from the titles and data written so far; the closing text and
            ' header rows are written afterwards.
            objMatriz.AutoSizeCols()
            ' From here on the header and closing texts go into one fixed column named by a cached
            ' string, the same column the logo picture is placed in.
            pstrHeaderLetter = StringResources.GetCachedString(1276679631)

            ' Closing text goes below the data after one blank row: intlinha already points at the
            ' row after the last record and is incremented before each write. Markup is converted
            ' to plain text first, and blank parts are skipped.
            If Not String.IsNullOrWhiteSpace(pstrTextoFinal) Then
                If NORRARA.XHtml.TemHtmlOuXml(pstrTextoFinal) Then
                    pstrTextoFinal = NORRARA.Texto.ReplaceStr(pstrTextoFinal, New String() {StringResources.GetCachedString(1276679570), StringResources.GetCachedString(1276679577), StringResources.GetCachedString(1276679749)}, StringResources.GetCachedString(1276644595), True)
                    pstrTextoFinal = NORRARA.XHtml.HtmlComoTexto(pstrTextoFinal)
                End If

                pstrTextoFinal = Trim(pstrTextoFinal)
                If pstrTextoFinal.Length > 0 Then
                    If pstrTextoFinal.Contains(StringResources.GetCachedString(1276644135)) Then
                        Dim pstrPartes As String() = Split(pstrTextoFinal, StringResources.GetCachedString(1276644135))
                        For pintInd As Integer = 0 To pstrPartes.Length - 1
                            pstrParte = pstrPartes(pintInd)
                            If Trim(pstrParte) <> String.Empty Then
                                intlinha = intlinha + 1
                                objMatriz.Text(pstrHeaderLetter, intlinha) = pstrParte
                            End If
                        Next pintInd
                    Else
                        intlinha = intlinha + 1
                        objMatriz.Text(pstrHeaderLetter, intlinha) = pstrTextoFinal
                    End If
                End If
            End If


            '''''''' Cabeçalho Geral
            intlinha = pintLinhaCabecalho - 2
            ' The header block is written upward from two rows above the titles: the title at row
            ' 5 + pintPosIni in size 14 bold, then the criteria in reverse order starting two rows
            ' higher, then the generation time, then the company info. For example, pintPosIni 2
            ' with two criteria puts the title on row 7, the criteria on rows 5 and 4, the time on
            ' 3 and the company on 2.
            Dim dadosCabecalho As ReportHeader
            ' Called only to fill dadosCabecalho; the returned text is discarded. The date is on,
            ' there is no page number and company details are off.
            Call BuildReportHeader(pstrTitulo, pstrCriterios, True, -1, True, False, True, False, False, dadosCabecalho)

            objMatriz.Text(pstrHeaderLetter, intlinha) = dadosCabecalho.Title
            objMatriz.CellFont(pstrHeaderLetter, intlinha, String.Empty, 14, True, False, False)
            intlinha = intlinha - 2

            ' When no criteria lines were counted, Criteria goes into a single cell even if it is
            ' empty. With pintPosIni 0 this puts the company info on row 1, the row the logo uses.
            If pintPosIni > 0 AndAlso Not String.IsNullOrWhiteSpace(dadosCabecalho.Criteria) Then
                For Each pstrParte In Enumerable.Reverse(Split(dadosCabecalho.Criteria, StringResources.GetCachedString(1276644135)))
                    If Trim(pstrParte) <> String.Empty Then
                        objMatriz.Text(pstrHeaderLetter, intlinha) = pstrParte
                        intlinha = intlinha - 1
                    End If
                Next
            Else
                objMatriz.Text(pstrHeaderLetter, intlinha) = dadosCabecalho.Criteria
                intlinha = intlinha - 1
            End If

            objMatriz.Text(pstrHeaderLetter, intlinha) = dadosCabecalho.GeneratedAt
            intlinha = intlinha - 1

            objMatriz.Text(pstrHeaderLetter, intlinha) = dadosCabecalho.CompanyInfo

            ' The logo goes into row 1 at 120 by 60, and that row's height is set to 62.
            If dadosCabecalho.Logo IsNot Nothing Then
                objMatriz.Picture(StringResources.GetCachedString(1276679631), 1, dadosCabecalho.Logo, 120, 60, String.Empty)
                objMatriz.RowHeight(1, 62)
            End If

            'salvando arquivo
            AppSession.ProgressPopup.Hide()
            ' The save result decides between opening the file with ExecutarCMD and showing the
            ' save error. The sheet is disposed before either, and the save error is shown
            ' regardless of pbolMostrarErros.
            Dim pstrArquivo As String = NORRARA.Arquivos.RetornaNovoArquivoTemp(StringResources.GetCachedString(1276679639), StringResources.GetCachedString(1276679458), False, String.Empty)

            pstrErro = String.Empty
            Dim pbolSalvou As Boolean = objMatriz.SalvarExcel(pstrArquivo, pstrErro)
            objMatriz.Dispose()
            objMatriz = Nothing
            If pbolSalvou Then
                NORRARA.Geral.ExecutarCMD(pstrArquivo)
            Else
                NORRARA.Geral.ExibeErros(pstrErro)
            End If
        Catch ex As Exception
            AppSession.ProgressPopup.Hide()
            ' An exception can occur after the sheet was created, so it is disposed here too.
            ' Every Dispose is followed by setting objMatriz to Nothing, so the sheet is not
            ' disposed twice.
            If objMatriz IsNot Nothing Then
                objMatriz.Dispose()
                objMatriz = Nothing
            End If
            If pbolMostrarErros Then
                NORRARA.Geral.ExibeErros(ex)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Same layout as ExportRecordsetExcel, saved as PDF instead. Landscape is chosen for more than
    ''' 9 fields, or when the joined masks are longer than 96 characters. The first sheet column is
    ''' narrowed almost to nothing, and a page title line is built from the company, the title and
    ''' the visible field names. The file is opened after a successful save; otherwise the save
    ''' error is shown.
    ''' </summary>
    Public Sub ExportRecordsetPdf(pstrTitulo As String, pstrSql As String, pstrCamposVariavel() As String, pstrCriterios As String,
                     pbolMostrarErros As Boolean, pshortColunaQuebra As Short, pbolPreencherVazios As Boolean, pbolSoma As Boolean, pbolCores As Boolean,
                     pshortTamColunas As Short, pshortTamLetras As Short, revent As EventHandler(Of EventArgs), pstrTextoFinal As String,
                     HTML_Rodape As String)

        Dim objMatriz As NORRARA.ArquivosXls = Nothing
        Try
            If pstrCriterios = String.Empty Then
                pstrCriterios = Trim(AppSession.GetDatabase().DescreverCriterios(pstrSql, AppSession.DataTables))
            End If

            If pstrCriterios <> StringResources.GetCachedString(1276644140) Then
                If Not NORRARA.XHtml.TemHtmlOuXml(pstrCriterios) Then
                    Do While pstrCriterios.Contains(StringResources.GetCachedString(1276644990))
                        pstrCriterios = Replace(pstrCriterios, StringResources.GetCachedString(1276644990), StringResources.GetCachedString(1276644135))
                    Loop
                Else
                    pstrCriterios = NORRARA.Texto.ReplaceStr(pstrCriterios, New String() {StringResources.GetCachedString(1276679570), StringResources.GetCachedString(1276679577), StringResources.GetCachedString(1276679749)}, StringResources.GetCachedString(1276644595), True)
                    pstrCriterios = NORRARA.XHtml.HtmlComoTexto(pstrCriterios)
                    Do While pstrCriterios.Contains(StringResources.GetCachedString(1276644990))
                        pstrCriterios = Replace(pstrCriterios, StringResources.GetCachedString(1276644990), StringResources.GetCachedString(1276644135))
                    Loop
                End If

                Do While pstrCriterios.EndsWith(StringResources.GetCachedString(1276644135))
                    pstrCriterios = Left(pstrCriterios, pstrCriterios.Length - 2)
                Loop

                pstrCriterios = Trim(pstrCriterios & StringResources.GetCachedString(1276644595) & HTML_Rodape)
                If pstrCriterios.Length > 0 Then
                    pstrCriterios = pstrCriterios & StringResources.GetCachedString(1276644135)
                End If
            End If

            Dim pintPosIni As Integer = NORRARA.Texto.CountStr(pstrCriterios, StringResources.GetCachedString(1276644135), System.StringComparison.CurrentCultureIgnoreCase)
            Dim pstrErro As String, pprs As NORRARA.Dados.Recordset
            pstrErro = String.Empty
            pprs = Nothing
            AppSession.GetDatabase().TBExecutaSql(pstrSql, pprs, pstrErro)

            If pprs Is Nothing OrElse pprs.RecordCount <= 0 Then
                If pstrErro <> String.Empty AndAlso LCase(Left(pstrErro, 2)) <> StringResources.GetCachedString(1276676947) Then
                    pstrErro = StringResources.GetCachedString(1276679653) & pstrErro
                    If pbolMostrarErros Then
                        NORRARA.Geral.ExibeErros(pstrErro)
                    End If
                    pprs = Nothing
                End If
            End If
            If pprs Is Nothing Then
                Exit Sub
            End If

            If revent IsNot Nothing Then
                revent(pprs, New EventArgs)
            End If

            Dim pintRecFim As Int32 = pprs.RecordCount

            If pstrCamposVariavel Is Nothing OrElse pstrCamposVariavel.Count <= 0 Then
                ReDim pstrCamposVariavel(pprs.FieldCount - 1)

                For pintColuna As Short = 0 To CShort(pprs.FieldCount - 1)
                    Select Case pprs.FieldType(pintColuna)
                        Case NORRARA.Dados.TiposDadosDB.wsfCurrency, NORRARA.Dados.TiposDadosDB.wsfDouble, NORRARA.Dados.TiposDadosDB.wsfNumeric
                            pstrCamposVariavel(pintColuna) = StringResources.GetCachedString(1276676447)
                        Case NORRARA.Dados.TiposDadosDB.wsfDate
                            pstrCamposVariavel(pintColuna) = StringResources.GetCachedString(1276643175)
                        Case NORRARA.Dados.TiposDadosDB.wsfBoolean
                            If pprs.FieldName(pintColuna).ToLower.Contains(StringResources.GetCachedString(1276680119)) Then
                                pstrCamposVariavel(pintColuna) = StringResources.GetCachedString(1276680068)
                            Else
                                pstrCamposVariavel(pintColuna) = StringResources.GetCachedString(1276680094)
                            End If
                        Case NORRARA.Dados.TiposDadosDB.wsfChar, NORRARA.Dados.TiposDadosDB.wsfVarChar
                            pstrCamposVariavel(pintColuna) = StrDup(pprs.FieldSize(pintColuna), StringResources.GetCachedString(1276676439)) & StringResources.GetCachedString(1276641638)
                        Case Else
                            pstrCamposVariavel(pintColuna) = StrDup(10, StringResources.GetCachedString(1276676439)) & StringResources.GetCachedString(1276641638)
                    End Select
                Next pintColuna
            End If

            ' The joined length counts every mask, hidden ones included, plus one cached separator
            ' between neighbours. Any result with 10 or more fields is landscape whatever the
            ' masks.
            Dim pbolPaisagem As Boolean = pprs.FieldCount > 9 OrElse Len(Join(pstrCamposVariavel, StringResources.GetCachedString(1276679867))) > 96
            Dim pcorLinha As Color
            Dim pcorBorda As Color = Color.Gray
            Dim pbolSegue As Boolean
            Dim pbolSoma1 As Boolean = LCase(pprs.FieldName(0)) = StringResources.GetCachedString(1276679855)

            Dim pintColFim As Int32 = pprs.FieldCount


            objMatriz = New NORRARA.ArquivosXls(String.Empty)
            objMatriz.SetDefaultFont(StringResources.GetCachedString(1276679619), 10)
            objMatriz.Title = pstrTitulo

            Dim pstrHeaderLetter As String = String.Empty

            Dim pintColunasOcultas As Integer = 0
            Dim pintLinhaCabecalho As Integer = 7 + pintPosIni
            Dim intlinha As Integer
            Dim col As Short
            Dim pstrTitulo1 As String, pstrTitulo2 As String, pstrValor As String, pstrParte As String

            Dim objLinhasTotalColunas As List(Of Integer) = New List(Of Integer)
            ' pstrhead collects the visible field names joined by a cached separator; it becomes
            ' the last part of the title text passed to SalvarPDF.
            Dim pstrhead As String = String.Empty

            For col = 0 To CShort(pintColFim - 1)
                objLinhasTotalColunas.Add(pintColunasOcultas)
                If pstrCamposVariavel(col) = StringResources.GetCachedString(1276644140) Then
                    pintColunasOcultas = pintColunasOcultas + 1
                Else
                    pstrHeaderLetter = NORRARA.Formatacao.NumeroInteiroEmLetras(col + 2 - objLinhasTotalColunas(col), True)
                    objMatriz.Text(pstrHeaderLetter, pintLinhaCabecalho) = Trim(pprs.FieldName(col))
                    objMatriz.CellBorder(pstrHeaderLetter, pintLinhaCabecalho, NORRARA.ArquivosXls.Border.Regular_Border, pcorBorda)
                    objMatriz.CellColor(pstrHeaderLetter, pintLinhaCabecalho, Nothing, Color.FromArgb(14737632))

                    pstrhead = pstrhead & If(pstrhead.Length = 0, String.Empty, StringResources.GetCachedString(1276647805)) & Trim(pprs.FieldName(col))
                End If
            Next col
            AppSession.ProgressPopup.Show(pintRecFim, StringResources.GetCachedString(1276679719), String.Empty)
            intlinha = pintLinhaCabecalho + 1

            Do While Not pprs.EOF
                'Cores
                pcorLinha = Color.Transparent
                If pbolCores Then
                    If pbolSoma1 Then
                        ' Same row colouring rules as the spreadsheet export, driven by the marker
                        ' column's value and pbolSoma.
                        If CShort(NORRARA.Numeros.Val(NORRARA.Validacoes.NaoNulo(pprs.Value(0), String.Empty))) < -1 Then
                            pcorLinha = Color.FromArgb(15197109)
                        ElseIf Left(NORRARA.Validacoes.NaoNulo(pprs.Value(0), String.Empty), 1) <> StringResources.GetCachedString(1276648305) AndAlso Not pbolSoma Then
                            pcorLinha = Color.FromArgb(14737632)
                        ElseIf Right(NORRARA.Validacoes.NaoNulo(pprs.Value(0), String.Empty), 1) <> StringResources.GetCachedString(1276648305) Then
                            If pbolSoma Then
                                pcorLinha = Color.FromArgb(14737632)
                            End If
                        End If
                    End If
                End If
                For col = 0 To CShort(pintColFim - 1)
                    pstrTitulo1 = pstrCamposVariavel(col)
                    If pstrTitulo1 <> StringResources.GetCachedString(1276644140) Then
                        pstrValor = Nothing
                        pbolSegue = False
                        If pstrTitulo1.Equals(StringResources.GetCachedString(1276679695), StringComparison.InvariantCultureIgnoreCase) OrElse pstrTitulo1.Equals(StringResources.GetCachedString(1276679707), StringComparison.InvariantCultureIgnoreCase) Then
                            pstrValor = NORRARA.DataHora.ConvDecimalHora(NORRARA.Numeros.ValEx(NORRARA.Validacoes.NaoNulo(pprs.Value(col), String.Empty)))
                            pbolSegue = True
                        Else
                            pstrValor = NORRARA.Validacoes.NaoNulo(pprs.Value(col), String.Empty)
                        End If

                        pstrValor = pstrValor.Trim
                        If pstrValor.Equals(StringResources.GetCachedString(1276679792)) OrElse pstrValor.Equals(StringResources.GetCachedString(1276642705)) Then pstrValor = String.Empty

                        If pbolPreencherVazios AndAlso pstrValor.Length = 0 Then pstrValor = StringResources.GetCachedString(1276641373)
                        Do While InStr(1, pstrValor, StringResources.GetCachedString(1276679336)) <> 0
                            pstrValor = Replace(pstrValor, StringResources.GetCachedString(1276679336), StringResources.GetCachedString(1276641373))
                        Loop
                        If pstrValor = StringResources.GetCachedString(1276641373) Then pstrValor = String.Empty

                        Do While InStr(1, pstrValor, StringResources.GetCachedString(1276679345)) <> 0
                            pstrValor = Replace(pstrValor, StringResources.GetCachedString(1276679345), StringResources.GetCachedString(1276648436))
                        Loop
                        If pstrValor = StringResources.GetCachedString(1276648436) Then pstrValor = String.Empty

                        Dim pbolAjustarTexto As Boolean = False
                        Dim psisAlignhora As HorizontalAlignment = HorizontalAlignment.Left

                        If pstrValor <> String.Empty Then
                            If pbolSegue Then
                                psisAlignhora = HorizontalAlignment.Center
                            Else
                                ' Same formatting and alignment choice as the spreadsheet export:
                                ' separators become the joiner, the mask is applied, and the
                                ' mask's first character picks Right or Center.
                                pstrValor = Trim(NORRARA.Formatacao.FormatEx(Replace(pstrValor, StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276644595)), pstrTitulo1, False, False))
                                pstrTitulo2 = Left(Trim(pstrTitulo1), 1)
                                Select Case pstrTitulo2
                                    Case StringResources.GetCachedString(1276649005), StringResources.GetCachedString(1276648305), StringResources.GetCachedString(1276641373), StringResources.GetCachedString(1276644857)
                                        psisAlignhora = HorizontalAlignment.Right
                                    Case StringResources.GetCachedString(1276679358), StringResources.GetCachedString(1276679302), StringResources.GetCachedString(1276679310), StringResources.GetCachedString(1276679318)
                                        psisAlignhora = HorizontalAlignment.Center
                                End Select
                            End If
                        End If
                        Dim col_letter As String = NORRARA.Formatacao.NumeroInteiroEmLetras(col + 2 - objLinhasTotalColunas(col), True)
                        objMatriz.Text(col_letter, intlinha) = pstrValor
                        objMatriz.CellBorder(col_letter, intlinha, NORRARA.ArquivosXls.Border.Regular_Border, pcorBorda)
                        objMatriz.CellColor(col_letter, intlinha, Nothing, pcorLinha)
                        objMatriz.CellAlign(col_letter, intlinha, psisAlignhora, pbolAjustarTexto)
                    End If
                Next col

                intlinha = intlinha + 1
                AppSession.ProgressPopup.Update(-1)
                pprs.MoveNext()
            Loop
            pprs = Nothing
            objMatriz.AutoSizeCols()
            ' The first sheet column, which field data never uses, is narrowed to 0.01 after the
            ' auto-size.
            objMatriz.SizeCol(1, 0.01)
            pstrHeaderLetter = StringResources.GetCachedString(1276679631)

            If Not String.IsNullOrWhiteSpace(pstrTextoFinal) Then
                If NORRARA.XHtml.TemHtmlOuXml(pstrTextoFinal) Then
                    pstrTextoFinal = NORRARA.Texto.ReplaceStr(pstrTextoFinal, New String() {StringResources.GetCachedString(1276679570), StringResources.GetCachedString(1276679577), StringResources.GetCachedString(1276679749)}, StringResources.GetCachedString(1276644595), True)
                    pstrTextoFinal = NORRARA.XHtml.HtmlComoTexto(pstrTextoFinal)
                End If

                pstrTextoFinal = Trim(pstrTextoFinal)
                If pstrTextoFinal.Length > 0 Then
                    If pstrTextoFinal.Contains(StringResources.GetCachedString(1276644135)) Then
                        Dim pstrPartes As String() = Split(pstrTextoFinal, StringResources.GetCachedString(1276644135))
                        For pintInd As Integer = 0 To pstrPartes.Length - 1
                            pstrParte = pstrPartes(pintInd)
                            If Trim(pstrParte) <> String.Empty Then
                                intlinha = intlinha + 1
                                objMatriz.Text(pstrHeaderLetter, intlinha) = pstrParte
                            End If
                        Next pintInd
                    Else
                        intlinha = intlinha + 1
                        objMatriz.Text(pstrHeaderLetter, intlinha) = pstrTextoFinal
                    End If
                End If
            End If


            '''''''' Cabeçalho Geral
            intlinha = pintLinhaCabecalho - 2
            ' Same bottom-up header layout as the spreadsheet export, starting two rows above the
            ' title row at 7 + pintPosIni.
            Dim dadosCabecalho As ReportHeader
            Call BuildReportHeader(pstrTitulo, pstrCriterios, True, -1, True, False, True, False, False, dadosCabecalho)

            objMatriz.Text(pstrHeaderLetter, intlinha) = dadosCabecalho.Title
            objMatriz.CellFont(pstrHeaderLetter, intlinha, String.Empty, 14, True, False, False)
            intlinha = intlinha - 2

            If pintPosIni > 0 AndAlso Not String.IsNullOrWhiteSpace(dadosCabecalho.Criteria) Then
                For Each pstrParte In Enumerable.Reverse(Split(dadosCabecalho.Criteria, StringResources.GetCachedString(1276644135)))
                    If Trim(pstrParte) <> String.Empty Then
                        objMatriz.Text(pstrHeaderLetter, intlinha) = pstrParte
                        intlinha = intlinha - 1
                    End If
                Next
            Else
                objMatriz.Text(pstrHeaderLetter, intlinha) = dadosCabecalho.Criteria
                intlinha = intlinha - 1
            End If

            objMatriz.Text(pstrHeaderLetter, intlinha) = dadosCabecalho.GeneratedAt
            intlinha = intlinha - 1

            objMatriz.Text(pstrHeaderLetter, intlinha) = dadosCabecalho.CompanyInfo

            If dadosCabecalho.Logo IsNot Nothing Then
                objMatriz.Picture(StringResources.GetCachedString(1276679631), 1, dadosCabecalho.Logo, 120, 60, String.Empty)
                objMatriz.RowHeight(1, 62)
            End If

            'salvando arquivo
            AppSession.ProgressPopup.Hide()
            Dim pstrArquivo As String = NORRARA.Arquivos.RetornaNovoArquivoTemp(StringResources.GetCachedString(1276679475), StringResources.GetCachedString(1276679458), False, String.Empty)
            pstrErro = String.Empty
            ' The title text passes company info, title and field names through Tira_Simbolos,
            ' with cached joiners between them. The final argument is true when there are at most
            ' 48 records. The sheet is disposed in both branches before the file is opened or the
            ' error is shown.
            If objMatriz.SalvarPDF(pstrArquivo, pstrErro, True, pbolPaisagem,
                                   NORRARA.Formatacao.Tira_Simbolos(dadosCabecalho.CompanyInfo, False, False, True, String.Empty, False, False, True, False) & StringResources.GetCachedString(1276641789) &
                                   NORRARA.Formatacao.Tira_Simbolos(dadosCabecalho.Title, False, False, True, String.Empty, False, False, True, False) & StringResources.GetCachedString(1276679481) &
                                   NORRARA.Formatacao.Tira_Simbolos(pstrhead, True, False, True, String.Empty, False, False, True, False), pintRecFim <= 48) Then

                objMatriz.Dispose()
                objMatriz = Nothing

                NORRARA.Geral.ExecutarCMD(pstrArquivo)
            Else

                objMatriz.Dispose()
                objMatriz = Nothing

                NORRARA.Geral.ExibeErros(pstrErro)
            End If

        Catch ex As Exception
            AppSession.ProgressPopup.Hide()
            If objMatriz IsNot Nothing Then
                objMatriz.Dispose()
                objMatriz = Nothing
            End If
            If pbolMostrarErros Then
                NORRARA.Geral.ExibeErros(ex)
            End If
        End Try
    End Sub


    ''' <summary>
    ''' Builds the report header in one of three layouts and always fills pobjCabecalho with company
    ''' info, optional logo, title, generation time and criteria. Script mode produces markup that
    ''' references a logo file. Line-break mode produces a narrow, partly uppercased block. The
    ''' default is a 134-column text header with the page label at the right and the title centred
    ''' below.
    ''' </summary>
    Public Function BuildReportHeader(pstrTitulo As String, pstrCriterios As String, pbolMostrarData As Boolean,
                        pintPagina As Integer, pbolTrim As Boolean, pbolModoScript As Boolean, pbolLogo As Boolean,
                        pbolQuebrarLinhas As Boolean, pbolDadosEmpresa As Boolean, ByRef pobjCabecalho As ReportHeader) As String
        Dim pstrRetorno As String
        Dim pstrRazaoSocial As String, pstrDocumento As String, pstrContador As String, pstrTelefone As String, pstrSetor As String
        Dim pstrTitVias2 As String, pstrArquivoLogo As String
        ' A fresh ReportHeader clears whatever the caller's variable held before the fields are
        ' filled.
        pobjCabecalho = New ReportHeader
        pstrRazaoSocial = AppSession.CurrentState.FieldValues.GetAddressField(StringResources.GetCachedString(1276645214))

        ' Company details are appended to the name with the separator in line-break mode, or with
        ' a cached joiner otherwise. The document is formatted as CPF when the cached person-type
        ' field parses to 1, and as CNPJ otherwise; the same test picks one of two cached labels
        ' for the accountant.
        If pbolDadosEmpresa Then
            pstrDocumento = AppSession.CurrentState.FieldValues.GetAddressField(StringResources.GetCachedString(1276679439))
            pstrContador = AppSession.CurrentState.FieldValues.GetAddressField(StringResources.GetCachedString(1276679450))

            pstrTelefone = AppSession.CurrentState.FieldValues.GetAddressField(StringResources.GetCachedString(1276679521))
            pstrSetor = AppSession.CurrentState.FieldValues.GetAddressField(StringResources.GetCachedString(1276679533))

            If pstrDocumento.Length > 0 Then
                pstrRazaoSocial = pstrRazaoSocial & If(pbolQuebrarLinhas, StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276679545)) & If(NORRARA.Numeros.Val(AppSession.CurrentState.FieldValues.GetAddressField(StringResources.GetCachedString(1276679495))) = 1, NORRARA.Formatacao.Formata_CPF(pstrDocumento), NORRARA.Formatacao.Formata_CNPJ(pstrDocumento))
            End If
            If pstrContador.Length > 0 Then
                pstrRazaoSocial = pstrRazaoSocial & If(pbolQuebrarLinhas, StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276679545)) & If(NORRARA.Numeros.Val(AppSession.CurrentState.FieldValues.GetAddressField(StringResources.GetCachedString(1276679495))) = 1, StringResources.GetCachedString(1276679516) & pstrContador, StringResources.GetCachedString(1276679504) & pstrContador)
            End If
            If pstrTelefone.Length > 0 Then
                pstrRazaoSocial = pstrRazaoSocial & If(pbolQuebrarLinhas, StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276679545)) & pstrTelefone
            End If
            If pstrSetor.Length > 0 Then
                pstrRazaoSocial = pstrRazaoSocial & If(pbolQuebrarLinhas, StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276679545)) & pstrSetor
            End If

        End If
        pobjCabecalho.CompanyInfo = pstrRazaoSocial

        ' The logo is set only when requested and the session holds a picture. Otherwise it stays
        ' Nothing from the fresh ReportHeader.
        If pbolLogo AndAlso AppSession.CurrentState.FieldValues.HasPicture() Then
            pobjCabecalho.Logo = AppSession.CurrentState.FieldValues.GetPicture()
        End If

        pobjCabecalho.Title = pstrTitulo

        ' The same cached date label and Formata_Hora time are used in the script-mode page cell
        ' when the date is requested.
        pobjCabecalho.GeneratedAt = If(pbolMostrarData, StringResources.GetCachedString(1276678824) & Now.Date & StringResources.GetCachedString(1276678837) & NORRARA.Formatacao.Formata_Hora(NORRARA.Geral.CurrentTime().ToString, False), String.Empty)

        pobjCabecalho.Criteria = pstrCriterios

        pstrRetorno = String.Empty

        ' Script mode deletes any old logo file at the temp path and then saves the current
        ' picture there. An empty returned path turns the logo off, so the image markup is simply
        ' left out.
        If pbolModoScript Then
            pstrArquivoLogo = NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & StringResources.GetCachedString(1276678789)
            NORRARA.Arquivos.ApagarArquivo(pstrArquivoLogo, False, False, String.Empty)
            pstrArquivoLogo = AppSession.CurrentState.FieldValues.SavePicture(pstrArquivoLogo, True, String.Empty)
            If pstrArquivoLogo.Length = 0 Then pbolLogo = False

            pstrRetorno = StringResources.GetCachedString(1276678811)
            If pbolLogo Then
                pstrRetorno = pstrRetorno & StringResources.GetCachedString(1276678692)
                pstrRetorno = pstrRetorno & StringResources.GetCachedString(1276678668) & pstrArquivoLogo & StringResources.GetCachedString(1276678732)
                pstrRetorno = pstrRetorno & StringResources.GetCachedString(1276679197)
            End If

            pstrRetorno = pstrRetorno & StringResources.GetCachedString(1276678747)

            ' Company and title are wrapped in cached markup. Criteria are added after a markup
            ' string only when they are non-empty and not the sentinel.
            pstrRetorno = pstrRetorno & StringResources.GetCachedString(1276679055) & pstrRazaoSocial & StringResources.GetCachedString(1276678959) & pstrTitulo & StringResources.GetCachedString(1276679010)
            If pstrCriterios.Length > 0 AndAlso Not pstrCriterios.Equals(StringResources.GetCachedString(1276644140)) Then
                pstrRetorno = pstrRetorno & StringResources.GetCachedString(1276679749) & pstrCriterios
            End If
            pstrRetorno = pstrRetorno & StringResources.GetCachedString(1276679020)

            pstrTitVias2 = String.Empty

            ' The page and date cell appears when a page number (0 or more) is given or the date
            ' is requested. The page number is formatted through FormatEx with a cached mask.
            If pintPagina > -1 OrElse pbolMostrarData Then
                pstrTitVias2 = StringResources.GetCachedString(1276678978) & If(pintPagina > -1, StringResources.GetCachedString(1276678293) & NORRARA.Formatacao.FormatEx(CStr(pintPagina), StringResources.GetCachedString(1276678372), False, True), String.Empty)
                If pbolMostrarData Then
                    pstrTitVias2 = pstrTitVias2 & StringResources.GetCachedString(1276678824) & Now.Date & StringResources.GetCachedString(1276678384) & NORRARA.Formatacao.Formata_Hora(NORRARA.Geral.CurrentTime().ToString, False)
                End If
                pstrTitVias2 = pstrTitVias2 & StringResources.GetCachedString(1276679020)
                pstrRetorno = pstrRetorno & pstrTitVias2
            End If

            pstrRetorno = pstrRetorno & StringResources.GetCachedString(1276678343)
        ElseIf pbolQuebrarLinhas Then
            pstrRetorno = pstrRazaoSocial
            If pbolMostrarData Then
                pstrRetorno = pstrRetorno & StringResources.GetCachedString(1276678363) & NORRARA.Formatacao.Formata_Data(Now.Date, NORRARA.Formatacao.FormatoDatas.Data_YYYYMMDD_Barra) & StringResources.GetCachedString(1276678837) & NORRARA.Formatacao.Formata_Hora(NORRARA.Geral.CurrentTime().ToString, False)
            End If

            'linhas e salto página, titulo e quebra
            pstrRetorno = pstrRetorno & StringResources.GetCachedString(1276644135) & StrDup(40, StringResources.GetCachedString(1276641573))
            ' UCase covers only the text built so far, so the criteria appended below keep their
            ' case.
            pstrRetorno = UCase(pstrRetorno & StringResources.GetCachedString(1276644135) & pstrTitulo) & StringResources.GetCachedString(1276644135)
            If pstrCriterios.Length > 0 AndAlso Not pstrCriterios.Equals(StringResources.GetCachedString(1276644140)) Then
                pstrRetorno = pstrRetorno & StrDup(40, StringResources.GetCachedString(1276641573)) & StringResources.GetCachedString(1276644135)
                pstrRetorno = pstrRetorno & NORRARA.Formatacao.QuebraTexto(pstrCriterios, 40, String.Empty)
            End If
        Else
            ' Default layout: the right-hand label is the formatted page number when one is given,
            ' or a fixed cached label for -1.
            If pintPagina <> -1 Then
                pstrTitVias2 = StringResources.GetCachedString(1276678293) & NORRARA.Formatacao.FormatEx(CStr(pintPagina), StringResources.GetCachedString(1276678372), False, True)
            Else
                pstrTitVias2 = StringResources.GetCachedString(1276678186)
            End If

            'coloca o que sobra de espaço no meio (CABEÇALHO)
            Dim i As Integer = 134 - (Len(pstrTitVias2) + Len(pstrRazaoSocial))
            ' i is the free space between company and label on a 134-column line. A negative value
            ' trims the company by that amount; for example, a 130-character name with a
            ' 12-character label gives i = -8, the name is cut to 122 characters, and the padding
            ' below becomes 0.
            If i < 0 Then
                pstrRazaoSocial = Left(pstrRazaoSocial, pstrRazaoSocial.Length - Math.Abs(i))
            End If
            pstrRetorno = pstrRazaoSocial

            ' The padding is recomputed after any trim and fills the line to exactly 134
            ' characters. For example, a 40-character name and a 12-character label get 82 copies
            ' of the first character of the cached padding string.
            pstrRetorno = pstrRetorno & StrDup(134 - (Len(pstrTitVias2) + Len(pstrRazaoSocial)), StringResources.GetCachedString(1276644595)) & pstrTitVias2

            If pbolMostrarData Then
                pstrTitVias2 = StringResources.GetCachedString(1276678206) & Now.Date & StringResources.GetCachedString(1276678154) & NORRARA.Formatacao.Formata_Hora(NORRARA.Geral.CurrentTime().ToString, False)
            Else
                pstrTitVias2 = Space(25)
            End If

            ' The second line is the date and time label, or 25 spaces when the date is off,
            ' centred with the title by CentralizaTexto over 72.
            pstrRetorno = pstrRetorno & StringResources.GetCachedString(1276644135) & NORRARA.Formatacao.CentralizaTexto(pstrTitVias2, pstrTitulo, 72) & StringResources.GetCachedString(1276644135)
            ' Criteria are appended as they are after a full 134-character rule; the text export
            ' has already wrapped them at 134.
            If pstrCriterios.Length > 0 AndAlso Not pstrCriterios.Equals(StringResources.GetCachedString(1276644140)) Then
                pstrRetorno = pstrRetorno & StrDup(134, StringResources.GetCachedString(1276641573)) & StringResources.GetCachedString(1276644135)
                pstrRetorno = pstrRetorno & pstrCriterios
            End If
        End If
        Return pstrRetorno
    End Function

    ''' <summary>
    '''  GERAÇÃO DO BLOCO DE ENDEREÇO DA EMPRESA NOS CABEÇALHOS DOS RELATÓRIOS (TEXTO OU HTML)
    ''' </summary>
    ''' <param name="pstrLinha">Linha de título exibida ao final do bloco</param>
    ''' <param name="pbolMostrarErros">Exibe os erros ocorridos</param>
    ''' <param name="pbolLinhaVazia">Acrescenta a linha separadora (modo texto)</param>
    ''' <param name="pbolLinhaExtra">Acrescenta uma quebra de linha extra (modo texto)</param>
    ''' <param name="pbolHtml">Gera o bloco em HTML</param>
    ''' <param name="pbolNaoImprimirLoginData">Omite os dados da empresa</param>
    ''' <param name="pbolLogo">Inclui a imagem da empresa (HTML)</param>
    ''' <param name="pbolImagemBase64">Incorpora a imagem em Base64 (HTML)</param>
    ''' <param name="pstrResponsavel">Texto usado no lugar do campo padrão do responsável</param>
    ''' <returns>String contendo o cabeçalho pronto</returns>
    Public Function BuildAddressBlock(pstrLinha As String, pbolMostrarErros As Boolean, pbolLinhaVazia As Boolean, pbolLinhaExtra As Boolean, pbolHtml As Boolean, pbolNaoImprimirLoginData As Boolean, pbolLogo As Boolean, pbolImagemBase64 As Boolean, pstrResponsavel As String) As String
        ' Reads the address once from the session, and each other company field through
        ' GetAddressField. HTML mode wraps everything in cached markup; text mode writes one line
        ' per item, indented by two spaces. pbolNaoImprimirLoginData omits the company lines in
        ' both modes but keeps pstrLinha. Any exception returns an empty string.
        Dim pstrtxt As String
        Dim phg As NORRARA.Enderecos.DadosEndereco
        Dim pstropcional, pstrlin, pstrImagem As String
        Try
            pstrlin = Space(2)
            pstrtxt = String.Empty
            phg = AppSession.CurrentState.FieldValues.GetAddress()
            If pbolHtml Then
                pstrtxt = StringResources.GetCachedString(1276678164)

                If Not pbolNaoImprimirLoginData Then
                    pstropcional = String.Empty
                    ' The logo is saved to a temp file. An empty path selects the no-logo markup;
                    ' otherwise the image is embedded as Base64 at width 120, or referenced by
                    ' file path.
                    If pbolLogo Then
                        pstropcional = AppSession.CurrentState.FieldValues.SavePicture(NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & StringResources.GetCachedString(1276678234), True, String.Empty)
                    Else
                        pstropcional = String.Empty
                    End If
                    If pstropcional.Length = 0 Then
                        pstrtxt = pstrtxt & StringResources.GetCachedString(1276678569)
                    Else
                        pstrtxt = pstrtxt & StringResources.GetCachedString(1276678630)

                        If pbolImagemBase64 Then
                            pstrImagem = NORRARA.Imagens.ConverteImagemParaBase64Html(pstropcional, False, String.Empty, 120)
                            pstrtxt = pstrtxt & StringResources.GetCachedString(1276678605) & pstrImagem & StringResources.GetCachedString(1276678732)
                        Else
                            pstrtxt = pstrtxt & StringResources.GetCachedString(1276678446) & pstropcional & StringResources.GetCachedString(1276678732)
                        End If
                        pstrtxt = pstrtxt & StringResources.GetCachedString(1276678418)
                    End If
                    pstrtxt = pstrtxt & StringResources.GetCachedString(1276679197)

                    ' Company lines: the name, the street through MontaEndereco, the neighbourhood
                    ' only when non-blank, then city and state with the postal code, which is
                    ' formatted by Formata_CEP only when present.
                    pstrtxt = pstrtxt & StringResources.GetCachedString(1276678498) & AppSession.CurrentState.FieldValues.GetAddressField(StringResources.GetCachedString(1276645214)) & StringResources.GetCachedString(1276681906)
                    pstrtxt = pstrtxt & StringResources.GetCachedString(1276681861) & NORRARA.Enderecos.MontaEndereco(phg.Rua, phg.Numero, phg.Complemento, StringResources.GetCachedString(1276647805))
                    pstrtxt = pstrtxt & If(Trim(phg.Bairro) = String.Empty, String.Empty, StringResources.GetCachedString(1276681970) & phg.Bairro)
                    pstrtxt = pstrtxt & StringResources.GetCachedString(1276681983) & phg.Cidade & StringResources.GetCachedString(1276641789) & phg.UF & If(Trim(phg.CEP) = String.Empty, String.Empty, StringResources.GetCachedString(1276681772) & NORRARA.Formatacao.Formata_CEP(phg.CEP, False)) & StringResources.GetCachedString(1276681790)

                    ' The contact line adds each of the two optional fields only when its value is
                    ' non-empty.
                    pstrtxt = pstrtxt & StringResources.GetCachedString(1276681750) & AppSession.CurrentState.FieldValues.GetAddressField(StringResources.GetCachedString(1276679521)) & If(AppSession.CurrentState.FieldValues.GetAddressField(StringResources.GetCachedString(1276679533)) = String.Empty, String.Empty, StringResources.GetCachedString(1276681798) & AppSession.CurrentState.FieldValues.GetAddressField(StringResources.GetCachedString(1276679533))) & StringResources.GetCachedString(1276681983) & If(AppSession.CurrentState.FieldValues.GetAddressField(StringResources.GetCachedString(1276682164)) = String.Empty, String.Empty, StringResources.GetCachedString(1276682114) & AppSession.CurrentState.FieldValues.GetAddressField(StringResources.GetCachedString(1276682164))) & StringResources.GetCachedString(1276681790)
                    ' A person-type field equal to 1 selects CPF formatting with one pair of
                    ' cached labels; any other value selects CNPJ with the other pair.
                    If NORRARA.Numeros.Val(AppSession.CurrentState.FieldValues.GetAddressField(StringResources.GetCachedString(1276682126))) = 1 Then
                        pstrtxt = pstrtxt & StringResources.GetCachedString(1276682139) & NORRARA.Formatacao.Formata_CPF(AppSession.CurrentState.FieldValues.GetAddressField(StringResources.GetCachedString(1276679439))) & StringResources.GetCachedString(1276682186) & AppSession.CurrentState.FieldValues.GetAddressField(StringResources.GetCachedString(1276679450)) & StringResources.GetCachedString(1276681790)
                    Else
                        pstrtxt = pstrtxt & StringResources.GetCachedString(1276682047) & NORRARA.Formatacao.Formata_CNPJ(AppSession.CurrentState.FieldValues.GetAddressField(StringResources.GetCachedString(1276679439))) & StringResources.GetCachedString(1276682095) & AppSession.CurrentState.FieldValues.GetAddressField(StringResources.GetCachedString(1276679450)) & StringResources.GetCachedString(1276681790)
                    End If
                    ' A non-blank pstrResponsavel replaces the stored responsible field.
                    pstrtxt = pstrtxt & StringResources.GetCachedString(1276681385) & If(String.IsNullOrWhiteSpace(pstrResponsavel), AppSession.CurrentState.FieldValues.GetAddressField(StringResources.GetCachedString(1276681375)), pstrResponsavel)
                    pstrtxt = pstrtxt & StringResources.GetCachedString(1276681450) & AppSession.CurrentState.FieldValues.GetAddressField(StringResources.GetCachedString(1276681437)) & StringResources.GetCachedString(1276681790)
                End If

                If pstrLinha <> String.Empty Then
                    pstrtxt = pstrtxt & StringResources.GetCachedString(1276681256) & pstrLinha & StringResources.GetCachedString(1276681648)
                End If
                pstrtxt = pstrtxt & StringResources.GetCachedString(1276681624)
            Else
                If Not pbolNaoImprimirLoginData Then
                    pstrtxt = pstrlin & AppSession.CurrentState.FieldValues.GetAddressField(StringResources.GetCachedString(1276645214)) & StringResources.GetCachedString(1276644135)
                    pstrtxt = pstrtxt & pstrlin & NORRARA.Enderecos.MontaEndereco(phg.Rua, phg.Numero, phg.Complemento, StringResources.GetCachedString(1276647805)) & StringResources.GetCachedString(1276644135)
                    ' The text line puts the trimmed neighbourhood and a separator before city and
                    ' state only when the neighbourhood is non-blank.
                    pstrtxt = pstrtxt & pstrlin & If(Trim(phg.Bairro) <> String.Empty, Trim(phg.Bairro) & StringResources.GetCachedString(1276647805), String.Empty) & phg.Cidade & StringResources.GetCachedString(1276641789) & phg.UF & If(Trim(phg.CEP) = String.Empty, String.Empty, StringResources.GetCachedString(1276681772) & NORRARA.Formatacao.Formata_CEP(phg.CEP, False)) & StringResources.GetCachedString(1276644135)

                    pstrtxt = pstrtxt & pstrlin & StringResources.GetCachedString(1276681707) & AppSession.CurrentState.FieldValues.GetAddressField(StringResources.GetCachedString(1276679521)) & StringResources.GetCachedString(1276681716) & AppSession.CurrentState.FieldValues.GetAddressField(StringResources.GetCachedString(1276679533)) & If(AppSession.CurrentState.FieldValues.GetAddressField(StringResources.GetCachedString(1276682164)) = String.Empty, String.Empty, StringResources.GetCachedString(1276681664) & AppSession.CurrentState.FieldValues.GetAddressField(StringResources.GetCachedString(1276682164))) & StringResources.GetCachedString(1276644135)
                    If NORRARA.Numeros.Val(AppSession.CurrentState.FieldValues.GetAddressField(StringResources.GetCachedString(1276682126))) = 1 Then
                        pstrtxt = pstrtxt & pstrlin & StringResources.GetCachedString(1276681681) & NORRARA.Formatacao.Formata_CPF(AppSession.CurrentState.FieldValues.GetAddressField(StringResources.GetCachedString(1276679439))) & StringResources.GetCachedString(1276681693) & AppSession.CurrentState.FieldValues.GetAddressField(StringResources.GetCachedString(1276679450)) & StringResources.GetCachedString(1276644135)
                    Else
                        pstrtxt = pstrtxt & pstrlin & StringResources.GetCachedString(1276681517) & NORRARA.Formatacao.Formata_CNPJ(AppSession.CurrentState.FieldValues.GetAddressField(StringResources.GetCachedString(1276679439))) & StringResources.GetCachedString(1276681534) & AppSession.CurrentState.FieldValues.GetAddressField(StringResources.GetCachedString(1276679450)) & StringResources.GetCachedString(1276644135)
                    End If
                    pstrtxt = pstrtxt & pstrlin & StringResources.GetCachedString(1276681494) & If(String.IsNullOrWhiteSpace(pstrResponsavel), AppSession.CurrentState.FieldValues.GetAddressField(StringResources.GetCachedString(1276681375)), pstrResponsavel) & StringResources.GetCachedString(1276644135)
                    pstrtxt = pstrtxt & pstrlin & StringResources.GetCachedString(1276681569) & AppSession.CurrentState.FieldValues.GetAddressField(StringResources.GetCachedString(1276681437)) & StringResources.GetCachedString(1276644135)
                End If
                If pstrLinha <> String.Empty Then
                    ' In text mode pstrLinha is centred over 72 columns. The optional rule is 134
                    ' characters with no separator after it; pbolLinhaExtra adds one.
                    pstrtxt = pstrtxt & NORRARA.Formatacao.CentralizaTexto(String.Empty, pstrLinha, 72) & StringResources.GetCachedString(1276644135)
                End If
                If pbolLinhaVazia Then
                    pstrtxt = pstrtxt & StrDup(134, StringResources.GetCachedString(1276641573))
                End If

                If pbolLinhaExtra Then
                    pstrtxt = pstrtxt & StringResources.GetCachedString(1276644135)
                End If
            End If

            BuildAddressBlock = pstrtxt
        Catch ex As Exception
            If pbolMostrarErros Then NORRARA.Geral.ExibeErros(ex)
            BuildAddressBlock = String.Empty
        End Try
    End Function

    ''' <summary>
    '''  GERAÇÃO DO BLOCO DE DADOS DO USUÁRIO NOS CABEÇALHOS DOS RELATÓRIOS (TEXTO OU HTML)
    ''' </summary>
    ''' <param name="pintUsuario">Código do usuário para pegar as informações de contador e empresa</param>
    ''' <param name="pstrLinha">Texto da primeira linha</param>
    ''' <param name="pbolMostrarErros">Exibe os erros ocorridos</param>
    ''' <param name="pbolLinhaVazia">Acrescenta a linha separadora (modo texto)</param>
    ''' <param name="pbolHtml">Gera o bloco em HTML</param>
    ''' <param name="pbolNaoImprimirDados">Omite documento, endereço e contatos</param>
    ''' <param name="pbolOcultarContatos">Omite as linhas de contato</param>
    ''' <param name="pbolMostrarLogin">Inclui o login do usuário</param>
    ''' <returns>String contendo o cabeçalho pronto</returns>
    Public Function BuildCustomerBlock(pintUsuario As Integer, pstrLinha As String, pbolMostrarErros As Boolean, pbolLinhaVazia As Boolean, pbolHtml As Boolean, pbolNaoImprimirDados As Boolean, pbolOcultarContatos As Boolean, pbolMostrarLogin As Boolean) As String
        ' Loads the user's row with a cached SQL prefix followed by pintUsuario, and the user's
        ' address through the session's address loader, then writes either markup or fixed-width
        ' text. Text fields are forced to fixed widths by FormatEx with masks of 15, 40, 50 or 80
        ' mask characters, so the lines stay aligned whatever the data length. Any exception,
        ' including one raised while reading prsDados, returns an empty string.
        Dim pstrtxt As String
        Dim phg As NORRARA.Enderecos.DadosEndereco
        Dim prsDados As NORRARA.Dados.Recordset
        Dim pstropcional, pstrlin As String
        Try
            phg = New NORRARA.Enderecos.DadosEndereco
            prsDados = Nothing
            pstrlin = Space(2)
            pstrtxt = String.Empty
            ' Every line below reads prsDados, so a query that returns no recordset ends in the
            ' catch with an empty result.
            AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276681586) & CStr(pintUsuario), prsDados, String.Empty, True, String.Empty, False)
            phg = AppSession.CurrentState.FieldValues.GetAddressLoader().LoadEndereco(EnderecoService.TipoEntidade.Usuario_ContaEmpresa, pintUsuario, EnderecoService.TipoRegistro.Busca_Cod_User)
            If pbolHtml Then
                pstrtxt = StringResources.GetCachedString(1276680744)
                pstrlin = StringResources.GetCachedString(1276680794)
                pstropcional = StringResources.GetCachedString(1276681212)
                ' First line: pstrLinha formatted with a cached mask, then the user code and name.
                ' The login appears between two cached strings only when pbolMostrarLogin is set
                ' and the login is non-empty.
                pstrtxt = pstrtxt & pstrlin & NORRARA.Formatacao.FormatEx(pstrLinha, StringResources.GetCachedString(1276680976), False, True) & StringResources.GetCachedString(1276681060) & CStr(pintUsuario) & StringResources.GetCachedString(1276681075) & prsDados.Value(StringResources.GetCachedString(1276645214)) & If(pbolMostrarLogin AndAlso prsDados.ValueStr(StringResources.GetCachedString(1276681080)) <> String.Empty, StringResources.GetCachedString(1276641359) & prsDados.ValueStr(StringResources.GetCachedString(1276681080)) & StringResources.GetCachedString(1276644587), String.Empty) & StringResources.GetCachedString(1276681040)
                ' An extra line with a cached field appears only for person type 0 with a
                ' non-blank value.
                If NORRARA.Numeros.Val(CStr(prsDados.Value(StringResources.GetCachedString(1276682126)))) = 0 AndAlso Trim(CStr(prsDados.Value(StringResources.GetCachedString(1276680353)))) <> String.Empty Then
                    pstrtxt = pstrtxt & pstrlin & StringResources.GetCachedString(1276680373) & NORRARA.Formatacao.FormatEx(CStr(prsDados.Value(StringResources.GetCachedString(1276680353))), StrDup(40, StringResources.GetCachedString(1276676439)) & StringResources.GetCachedString(1276641638), False, True) & StringResources.GetCachedString(1276681040)
                End If
                ' pbolNaoImprimirDados drops the document, address and phone lines;
                ' pbolOcultarContatos drops only the last two contact lines.
                If Not pbolNaoImprimirDados Then
                    If NORRARA.Numeros.Val(CStr(prsDados.Value(StringResources.GetCachedString(1276682126)))) = 1 Then
                        pstrtxt = pstrtxt & pstropcional & StringResources.GetCachedString(1276680332) & NORRARA.Formatacao.Formata_CPF(CStr(prsDados.Value(StringResources.GetCachedString(1276679439)))) & StringResources.GetCachedString(1276679197) & pstropcional & StringResources.GetCachedString(1276680345) & prsDados.Value(StringResources.GetCachedString(1276679450)) & StringResources.GetCachedString(1276681040)
                    Else
                        pstrtxt = pstrtxt & pstropcional & StringResources.GetCachedString(1276680426) & NORRARA.Formatacao.Formata_CNPJ(CStr(prsDados.Value(StringResources.GetCachedString(1276679439)))) & StringResources.GetCachedString(1276679197) & pstropcional & StringResources.GetCachedString(1276680436) & prsDados.Value(StringResources.GetCachedString(1276679450)) & StringResources.GetCachedString(1276681040)
                    End If
                    ' Number and complement are added to the street, each after a cached
                    ' separator, only when non-blank, and the result is fitted to 80 mask
                    ' characters.
                    pstrtxt = pstrtxt & pstrlin & StringResources.GetCachedString(1276680402) & NORRARA.Formatacao.FormatEx(phg.Rua & If(Trim(phg.Numero) = String.Empty, String.Empty, StringResources.GetCachedString(1276647805) & phg.Numero) & If(Trim(phg.Complemento) = String.Empty, String.Empty, StringResources.GetCachedString(1276647805) & phg.Complemento), StrDup(80, StringResources.GetCachedString(1276676439)) & StringResources.GetCachedString(1276641638), False, True) & StringResources.GetCachedString(1276681040)
                    pstrtxt = pstrtxt & pstropcional & StringResources.GetCachedString(1276680224) & NORRARA.Formatacao.FormatEx(phg.Bairro, StrDup(15, StringResources.GetCachedString(1276676439)) & StringResources.GetCachedString(1276641638), False, True) & StringResources.GetCachedString(1276679197) & pstropcional & StringResources.GetCachedString(1276680240) & NORRARA.Formatacao.FormatEx(phg.Cidade, StrDup(40, StringResources.GetCachedString(1276676439)) & StringResources.GetCachedString(1276641638), False, True) & StringResources.GetCachedString(1276679197) & pstropcional & StringResources.GetCachedString(1276680192) & NORRARA.Formatacao.FormatEx(phg.UF, StringResources.GetCachedString(1276680204), False, True) & StringResources.GetCachedString(1276680218) & NORRARA.Formatacao.Formata_CEP(phg.CEP, False) & StringResources.GetCachedString(1276681040)
                    pstrtxt = pstrtxt & pstropcional & StringResources.GetCachedString(1276680298) & NORRARA.Formatacao.FormatEx(CStr(prsDados.Value(StringResources.GetCachedString(1276679521))), StringResources.GetCachedString(1276680308), False, True) & StringResources.GetCachedString(1276679197) & pstropcional & If(prsDados.Value(StringResources.GetCachedString(1276682164)) = String.Empty, String.Empty, StringResources.GetCachedString(1276680271) & NORRARA.Formatacao.FormatEx(CStr(prsDados.Value(StringResources.GetCachedString(1276682164))), StringResources.GetCachedString(1276680308), False, True)) & StringResources.GetCachedString(1276681040)
                    If Not pbolOcultarContatos Then
                        pstrtxt = pstrtxt & pstrlin & StringResources.GetCachedString(1276680280) & prsDados.Value(StringResources.GetCachedString(1276681375)) & StringResources.GetCachedString(1276680636)
                        pstrtxt = pstrtxt & pstrlin & StringResources.GetCachedString(1276680600) & prsDados.Value(StringResources.GetCachedString(1276680702)) & StringResources.GetCachedString(1276680636)
                    End If
                End If
                pstrtxt = pstrtxt & StringResources.GetCachedString(1276681624)
            Else
                ' The text first line fits the code, name and optional login into 50 mask
                ' characters after the pstrLinha mask.
                pstrtxt = pstrlin & NORRARA.Formatacao.FormatEx(pstrLinha, StringResources.GetCachedString(1276680976), False, True) & StringResources.GetCachedString(1276681060) & NORRARA.Formatacao.FormatEx(CStr(pintUsuario) & StringResources.GetCachedString(1276681075) & prsDados.Value(StringResources.GetCachedString(1276645214)) & If(pbolMostrarLogin AndAlso prsDados.ValueStr(StringResources.GetCachedString(1276681080)) <> String.Empty, StringResources.GetCachedString(1276641359) & prsDados.ValueStr(StringResources.GetCachedString(1276681080)) & StringResources.GetCachedString(1276644587), String.Empty), StrDup(50, StringResources.GetCachedString(1276676439)) & StringResources.GetCachedString(1276641638), False, True) & StringResources.GetCachedString(1276644135)
                If NORRARA.Numeros.Val(CStr(prsDados.Value(StringResources.GetCachedString(1276682126)))) = 0 AndAlso Trim(CStr(prsDados.Value(StringResources.GetCachedString(1276680353)))) <> String.Empty Then
                    pstrtxt = pstrtxt & pstrlin & StringResources.GetCachedString(1276680645) & NORRARA.Formatacao.FormatEx(CStr(prsDados.Value(StringResources.GetCachedString(1276680353))), StrDup(40, StringResources.GetCachedString(1276676439)) & StringResources.GetCachedString(1276641638), False, True) & StringResources.GetCachedString(1276644135)
                End If
                If Not pbolNaoImprimirDados Then
                    If NORRARA.Numeros.Val(CStr(prsDados.Value(StringResources.GetCachedString(1276682126)))) = 1 Then
                        ' Text mode pads with 58 spaces after a CPF and 41 after a CNPJ before the
                        ' accountant, and each branch uses its own cached label.
                        pstrtxt = pstrtxt & pstrlin & StringResources.GetCachedString(1276680671) & NORRARA.Formatacao.Formata_CPF(CStr(prsDados.Value(StringResources.GetCachedString(1276679439)))) & Space(58) & StringResources.GetCachedString(1276679516) & prsDados.Value(StringResources.GetCachedString(1276679450)) & StringResources.GetCachedString(1276644135)
                    Else
                        pstrtxt = pstrtxt & pstrlin & StringResources.GetCachedString(1276680497) & NORRARA.Formatacao.Formata_CNPJ(CStr(prsDados.Value(StringResources.GetCachedString(1276679439)))) & Space(41) & StringResources.GetCachedString(1276680459) & prsDados.Value(StringResources.GetCachedString(1276679450)) & StringResources.GetCachedString(1276644135)
                    End If
                    pstrtxt = pstrtxt & pstrlin & StringResources.GetCachedString(1276680544) & NORRARA.Formatacao.FormatEx(phg.Rua & If(Trim(phg.Numero) = String.Empty, String.Empty, StringResources.GetCachedString(1276647805) & phg.Numero) & If(Trim(phg.Complemento) = String.Empty, String.Empty, StringResources.GetCachedString(1276647805) & phg.Complemento), StrDup(80, StringResources.GetCachedString(1276676439)) & StringResources.GetCachedString(1276641638), False, True) & StringResources.GetCachedString(1276644135)
                    pstrtxt = pstrtxt & pstrlin & StringResources.GetCachedString(1276680570) & NORRARA.Formatacao.FormatEx(phg.Bairro, StrDup(15, StringResources.GetCachedString(1276676439)) & StringResources.GetCachedString(1276641638), False, True) & StringResources.GetCachedString(1276680524) & NORRARA.Formatacao.FormatEx(phg.Cidade, StrDup(40, StringResources.GetCachedString(1276676439)) & StringResources.GetCachedString(1276641638), False, True) & StringResources.GetCachedString(1276683936) & NORRARA.Formatacao.FormatEx(phg.UF, StringResources.GetCachedString(1276680204), False, True) & StringResources.GetCachedString(1276683952) & NORRARA.Formatacao.Formata_CEP(phg.CEP, False) & StringResources.GetCachedString(1276644135)
                    pstrtxt = pstrtxt & pstrlin & StringResources.GetCachedString(1276683907) & NORRARA.Formatacao.FormatEx(CStr(prsDados.Value(StringResources.GetCachedString(1276679521))), StringResources.GetCachedString(1276680308), False, True) & If(prsDados.Value(StringResources.GetCachedString(1276682164)) = String.Empty, String.Empty, StringResources.GetCachedString(1276683925) & NORRARA.Formatacao.FormatEx(CStr(prsDados.Value(StringResources.GetCachedString(1276682164))), StringResources.GetCachedString(1276680308), False, True)) & StringResources.GetCachedString(1276644135)
                    If Not pbolOcultarContatos Then
                        pstrtxt = pstrtxt & pstrlin & StringResources.GetCachedString(1276684009) & NORRARA.Formatacao.FormatEx(CStr(prsDados.Value(StringResources.GetCachedString(1276681375))), StrDup(80, StringResources.GetCachedString(1276676439)) & StringResources.GetCachedString(1276641638), False, True) & StringResources.GetCachedString(1276644135)
                        pstrtxt = pstrtxt & pstrlin & StringResources.GetCachedString(1276683971) & NORRARA.Formatacao.FormatEx(CStr(prsDados.Value(StringResources.GetCachedString(1276680702))), StrDup(80, StringResources.GetCachedString(1276676439)) & StringResources.GetCachedString(1276641638), False, True) & StringResources.GetCachedString(1276644135)
                    End If
                End If
                ' This rule uses its own cached character and is followed by the separator, unlike
                ' the rule in BuildAddressBlock.
                If pbolLinhaVazia Then
                    pstrtxt = pstrtxt & StrDup(134, StringResources.GetCachedString(1276683989)) & StringResources.GetCachedString(1276644135)
                End If
            End If
            prsDados = Nothing
            BuildCustomerBlock = pstrtxt
        Catch ex As Exception
            If pbolMostrarErros Then NORRARA.Geral.ExibeErros(ex)
            BuildCustomerBlock = String.Empty
        End Try
    End Function


    'Retorna String com a linha montada (texto ou HTML).
    'pstrCamposVariavel -> Array de String com os valores/nomes dos campos.
    'pstrTitulosVariavel -> Array de String com os formatos dos campos.
    'pstrModeVariavel -> Array de String com os valores a formatar.
    'pbolCabecalho -> Monta a linha de cabeçalho.
    'pbolMostrarErros -> Exibe os erros ocorridos.
    'pbolHtml -> Monta a linha em HTML.
    'pintQtde -> Quantidade usada no estilo das células.
    'parrCampos -> (Opcional) Classes das células.
    Public Function BuildRowsText(pstrCamposVariavel() As String, pstrTitulosVariavel() As String, pstrModeVariavel() As String, pbolCabecalho As Boolean,
                        pbolMostrarErros As Boolean, pbolHtml As Boolean, pintQtde As Integer, parrCampos As Array,
                        pbolDestacar As Boolean, pbolCompacto As Boolean) As String
        ' Builds one title or data row from parallel arrays indexed by column: pstrCamposVariavel
        ' holds names (the sentinel hides a column), pstrTitulosVariavel the masks and
        ' pstrModeVariavel the values. The mask array and any parrCampos must have at least as
        ' many elements as the names. Any exception returns an empty string.
        Dim pstrTitulos, pstrClasse, pstrModo, pstrTitulos1 As String
        Dim pintInd As Int32
        Dim pstrCampo As String

        Try
            ' ReDim Preserve pads the values with Nothing, or drops extras, to match the names. An
            ' empty or Nothing array is left alone, so the data paths then throw and return an
            ' empty string.
            If pstrModeVariavel IsNot Nothing AndAlso pstrModeVariavel.Count > 0 Then
                ReDim Preserve pstrModeVariavel(pstrCamposVariavel.Length - 1)
            End If

            pstrTitulos = String.Empty

            If pbolHtml Then
                If pbolCabecalho Then
                    pstrTitulos = pstrTitulos & StringResources.GetCachedString(1276683997)

                    For pintInd = 0 To UBound(pstrCamposVariavel)
                        If pstrCamposVariavel(pintInd) <> StringResources.GetCachedString(1276644140) Then
                            pstrClasse = String.Empty
                            ' parrCampos adds a cached class attribute for a column when its
                            ' trimmed entry is non-empty.
                            If parrCampos IsNot Nothing AndAlso Trim(parrCampos(pintInd)) <> String.Empty Then
                                pstrClasse = StringResources.GetCachedString(1276683832) & parrCampos(pintInd) & StringResources.GetCachedString(1276644595)
                            End If
                            ' Header cells keep the trailing marker when the mask has one, and
                            ' FormatEx pads the name to the mask width without it. The cell style
                            ' carries pintQtde between cached strings.
                            pstrCampo = If(InStr(1, pstrTitulosVariavel(pintInd), StringResources.GetCachedString(1276641638)) <> 0, StringResources.GetCachedString(1276641638), String.Empty)
                            pstrModo = StringResources.GetCachedString(1276683786) & CStr(pintQtde) & StringResources.GetCachedString(1276683884)
                            pstrTitulos = pstrTitulos & StringResources.GetCachedString(1276683852) & pstrClasse & StringResources.GetCachedString(1276644595) & If(pbolCompacto, String.Empty, String.Empty) & StringResources.GetCachedString(1276683867) & pstrCampo & StringResources.GetCachedString(1276684202) & pstrModo & StringResources.GetCachedString(1276684218) & NORRARA.Formatacao.Format(pstrCamposVariavel(pintInd), StrDup(Len(Replace(pstrTitulosVariavel(pintInd), StringResources.GetCachedString(1276641638), String.Empty)), StringResources.GetCachedString(1276676439)) & pstrCampo, False) & If(pintInd <> UBound(pstrCamposVariavel), StringResources.GetCachedString(1276679867), String.Empty) & StringResources.GetCachedString(1276679197)
                        End If
                    Next pintInd
                Else
                    pstrTitulos = pstrTitulos & StringResources.GetCachedString(1276680178)

                    For pintInd = 0 To UBound(pstrCamposVariavel)
                        If pstrCamposVariavel(pintInd) <> StringResources.GetCachedString(1276644140) Then
                            pstrClasse = String.Empty

                            If Not (parrCampos Is Nothing) And IsArray(parrCampos) Then
                                If Trim(parrCampos(pintInd)) <> String.Empty Then
                                    pstrClasse = StringResources.GetCachedString(1276683832) & parrCampos(pintInd) & StringResources.GetCachedString(1276644595)
                                End If
                            End If

                            ' Data cells pick an alignment value by mask content: first masks that
                            ' contain the trailing marker, then masks that contain a cached text
                            ' (compared case-insensitively), then a default. Masks of 5 characters
                            ' or fewer override all three.
                            pstrCampo = If(InStr(1, pstrTitulosVariavel(pintInd), StringResources.GetCachedString(1276641638)) <> 0, StringResources.GetCachedString(1276684267), If(InStr(1, pstrTitulosVariavel(pintInd), StringResources.GetCachedString(1276684163), CompareMethod.Text) <> 0, StringResources.GetCachedString(1276684190), StringResources.GetCachedString(1276684178)))

                            If (Len(pstrTitulosVariavel(pintInd)) <= 5) Then
                                pstrCampo = StringResources.GetCachedString(1276684278)
                            End If

                            pstrModo = StringResources.GetCachedString(1276683786) & CStr(pintQtde) & StringResources.GetCachedString(1276684227) & If(pbolDestacar, StringResources.GetCachedString(1276684069), StringResources.GetCachedString(1276684254))
                            ' A blank value produces an empty cell. Otherwise a blank mask emits
                            ' the raw value, and a non-blank mask formats it with Format and
                            ' appends the column separator unless this is the last index.
                            If Trim(pstrModeVariavel(pintInd)) = String.Empty Then
                                pstrTitulos = pstrTitulos & StringResources.GetCachedString(1276683852) & pstrClasse & StringResources.GetCachedString(1276644595) & If(pbolCompacto, String.Empty, String.Empty) & StringResources.GetCachedString(1276683867) & pstrCampo & StringResources.GetCachedString(1276684202) & pstrModo & StringResources.GetCachedString(1276684081)
                            Else
                                pstrTitulos1 = If(Trim(pstrTitulosVariavel(pintInd)) = String.Empty, pstrModeVariavel(pintInd), NORRARA.Formatacao.Format(pstrModeVariavel(pintInd), pstrTitulosVariavel(pintInd), False) & If(pintInd <> UBound(pstrCamposVariavel), StringResources.GetCachedString(1276679867), String.Empty))
                                pstrTitulos = pstrTitulos & StringResources.GetCachedString(1276683852) & pstrClasse & StringResources.GetCachedString(1276644595) & If(pbolCompacto AndAlso Len(pstrTitulos1) <= 10, String.Empty, String.Empty) & StringResources.GetCachedString(1276683867) & pstrCampo & StringResources.GetCachedString(1276684202) & pstrModo & StringResources.GetCachedString(1276684218) & pstrTitulos1 & StringResources.GetCachedString(1276679197)
                            End If
                        End If
                    Next pintInd
                End If

                BuildRowsText = pstrTitulos & StringResources.GetCachedString(1276680144)
            Else
                If pbolCabecalho Then
                    ' Text mode starts with a column separator only when the first name is
                    ' non-blank. Visible columns are joined by the separator: headers are padded
                    ' to the mask width, and data is formatted with each column's mask.
                    pstrTitulos = pstrTitulos & If(Trim(pstrCamposVariavel(0)) = String.Empty, String.Empty, StringResources.GetCachedString(1276679867))

                    For pintInd = 0 To UBound(pstrCamposVariavel)
                        If pstrCamposVariavel(pintInd) <> StringResources.GetCachedString(1276644140) Then
                            pstrCampo = If(InStr(1, pstrTitulosVariavel(pintInd), StringResources.GetCachedString(1276641638)) <> 0, StringResources.GetCachedString(1276641638), String.Empty)
                            pstrTitulos = pstrTitulos & NORRARA.Formatacao.FormatEx(pstrCamposVariavel(pintInd), StrDup(Len(Replace(pstrTitulosVariavel(pintInd), StringResources.GetCachedString(1276641638), String.Empty)), StringResources.GetCachedString(1276676439)) & pstrCampo, False, True) & If(pintInd <> UBound(pstrCamposVariavel), StringResources.GetCachedString(1276679867), String.Empty)
                        End If
                    Next pintInd
                Else
                    pstrTitulos = pstrTitulos & If(Trim(pstrCamposVariavel(0)) = String.Empty, String.Empty, StringResources.GetCachedString(1276679867))

                    For pintInd = 0 To UBound(pstrCamposVariavel)
                        If pstrCamposVariavel(pintInd) <> StringResources.GetCachedString(1276644140) Then
                            pstrTitulos = pstrTitulos & NORRARA.Formatacao.FormatEx(pstrModeVariavel(pintInd), pstrTitulosVariavel(pintInd), False, True) & If(pintInd <> UBound(pstrCamposVariavel), StringResources.GetCachedString(1276679867), String.Empty)
                        End If
                    Next pintInd
                End If

                BuildRowsText = pstrTitulos & StringResources.GetCachedString(1276644135)
            End If

        Catch ex As Exception
            If pbolMostrarErros Then
                NORRARA.Geral.ExibeErros(ex)
            End If
            BuildRowsText = String.Empty
        End Try
    End Function

    Public Function SelectPrintMode(ByVal pbolPermitirTexto As Boolean,
                                    ByVal pbolPermitirExcel As Boolean,
                                    ByRef pvarImpressoras As System.Array,
                                    ByVal pstrFullPath As String,
                                    ByVal pbolConfirmacao As Boolean,
                                    ByVal pbolcopy As Boolean) As NORRARA.Visual.ModosImpressao
        ' Shows PrintOptionsDialog with the given printers and returns its mode only for PDF,
        ' text, Excel or Excel preview; any other result, or an exception, returns -1. For those
        ' modes with screen output, the preview form is hidden, reinitialised for the mode and
        ' cleared, so pages from an earlier report are not shown.
        Dim pintInd As Integer
        Try
            Dim pfrmSelImp As New PrintOptionsDialog

            pfrmSelImp.printerCheckList().Items.Clear()
            If pvarImpressoras IsNot Nothing AndAlso UBound(pvarImpressoras) >= 0 Then
                For pintInd = 0 To UBound(pvarImpressoras)
                    pfrmSelImp.printerCheckList().Items.Add(pvarImpressoras(pintInd))
                Next pintInd
            End If

            Dim pmodo As NORRARA.Visual.ModosImpressao = pfrmSelImp.ShowPrintDialog(pbolPermitirTexto, pbolPermitirExcel, pvarImpressoras, pstrFullPath, pbolConfirmacao, pbolcopy)

            Select Case pmodo
                Case NORRARA.Visual.ModosImpressao.PDF, NORRARA.Visual.ModosImpressao.Texto, NORRARA.Visual.ModosImpressao.Excel, NORRARA.Visual.ModosImpressao.VisualizarExcel
                    If AppSession.OutputMode = NORRARA.Visual.TiposSaida.Tela Then
                        My.Forms.PrintPreviewForm.Hide()
                        ' Same reset sequence as ShowPrintPreview, without clearing the
                        ' dialog-open flag.
                        My.Forms.PrintPreviewForm.Initialize(pmodo, True)
                        My.Forms.PrintPreviewForm.ClearPages()
                    End If

                    SelectPrintMode = pmodo

                Case Else
                    SelectPrintMode = -1
            End Select
        Catch ex As Exception
            NORRARA.Geral.ExibeErros(ex)
            SelectPrintMode = -1
        End Try
    End Function

    Public Function ShowPrintOptions(ByVal pvvar_in As System.Array, ByRef pvariant_device As System.Array, ByVal pstrTipoImpressora As String, ByRef pintPosCarac As Integer, ByRef pintPosLinha As Integer,
                                     ByVal p_TamanhoDoPapel As String, ByVal pboltemporario As Boolean) As Integer
        ' Clears the session's dialog-open flag, reinitialises the selection form, loads the
        ' device list and returns the form's result. pintPosCarac and pintPosLinha come back
        ' through the form's ByRef arguments, and exceptions return -1.
        Try
            AppSession.CurrentState.PrintDialogOpen = False

            My.Forms.PrintSelectionForm2.Hide()
            My.Forms.PrintSelectionForm2.Initialize(False)

            My.Forms.PrintSelectionForm2.printerList().Items.Clear()
            If pvariant_device IsNot Nothing AndAlso UBound(pvariant_device) >= 0 Then
                Dim i As Integer
                For i = 0 To UBound(pvariant_device)
                    My.Forms.PrintSelectionForm2.printerList().Items.Add(pvariant_device(i))
                Next i
            End If

            ShowPrintOptions = My.Forms.PrintSelectionForm2.ShowPrinterSelection(pvvar_in, pvariant_device, pstrTipoImpressora, pintPosCarac, pintPosLinha, p_TamanhoDoPapel, pboltemporario)

        Catch ex As Exception
            NORRARA.Geral.ExibeErros(ex)
            ShowPrintOptions = -1
        End Try
    End Function
    ''' <summary>
    ''' Settings are stored per printer in a section named by a cached prefix plus the printer name:
    ''' the text-print pattern under one key and the vertical flag as 1 or 0 under another.
    ''' LoadTextPrintDefault and IsTextPrintEnabled read them back.
    ''' </summary>
    Public Sub SaveTextPrintDefault(ByVal prndName As String, ByVal pBoolVertical As Boolean, ByVal pFontName As NORRARA.Impressao.TextPrinterEsc.PadroesImpressaoModoTexto)
        Dim pstrSecao As String = StringResources.GetCachedString(1276684037) & prndName
        NORRARA.ArquivosIni.GravaINI(pstrSecao, StringResources.GetCachedString(1276684129), CStr(pFontName), AppSession.CurrentState.IniFilePath, True, String.Empty)
        NORRARA.ArquivosIni.GravaINI(pstrSecao, StringResources.GetCachedString(1276684152), CStr(If(pBoolVertical, 1, 0)), AppSession.CurrentState.IniFilePath, True, String.Empty)
    End Sub
    ''' <summary>
    ''' Returns -1 when condensed mode is on, or when pbolTestarVertical is set and the printer's
    ''' flag is not 1. Otherwise it returns the stored pattern number from the printer's section.
    ''' </summary>
    Public Function LoadTextPrintDefault(ByVal prndName As String, ByVal pbolTestarVertical As Boolean) As NORRARA.Impressao.TextPrinterEsc.PadroesImpressaoModoTexto
        If IsCondensedMode() Then
            LoadTextPrintDefault = -1
        Else
            Dim pstrSecao As String = StringResources.GetCachedString(1276684037) & prndName

            If pbolTestarVertical AndAlso Not IsTextPrintEnabled(prndName) Then
                LoadTextPrintDefault = -1
            Else
                LoadTextPrintDefault = CInt(NORRARA.Numeros.Val(NORRARA.ArquivosIni.LeINI(pstrSecao, StringResources.GetCachedString(1276684129), AppSession.CurrentState.IniFilePath, True, String.Empty)))
            End If
        End If
    End Function
    ''' <summary>
    ''' True only when the stored flag parses to exactly 1, the value SaveTextPrintDefault writes
    ''' for vertical.
    ''' </summary>
    Public Function IsTextPrintEnabled(ByVal prndName As String) As Boolean
        IsTextPrintEnabled = NORRARA.Numeros.Val(NORRARA.ArquivosIni.LeINI(StringResources.GetCachedString(1276684037) & prndName, StringResources.GetCachedString(1276684152), AppSession.CurrentState.IniFilePath, True, String.Empty)) = 1
    End Function
    ''' <summary>
    ''' Resets the preview form for the given mode and clears the dialog-open flag.
    ''' </summary>
    Public Sub ShowPrintPreview(ByVal pModeTex As NORRARA.Visual.ModosImpressao)
        My.Forms.PrintPreviewForm.Hide()
        My.Forms.PrintPreviewForm.Initialize(pModeTex, True)
        My.Forms.PrintPreviewForm.ClearPages()
        AppSession.CurrentState.PrintDialogOpen = False
    End Sub

    ''' <summary>
    ''' The model name is trimmed and lowercased on both read and write, so SelectTextPrinter
    ''' compares normalised text.
    ''' </summary>
    Public Function GetPrinterModel() As String
        GetPrinterModel = Trim(LCase(NORRARA.ArquivosIni.LeINI(StringResources.GetCachedString(1276684109), StringResources.GetCachedString(1276684125), AppSession.CurrentState.IniFilePath, True, String.Empty)))
    End Function
    Public Sub SavePrinterModel(ByVal pImpressoraPadrao As String)
        NORRARA.ArquivosIni.GravaINI(StringResources.GetCachedString(1276684109), StringResources.GetCachedString(1276684125), LCase(Trim(pImpressoraPadrao)), AppSession.CurrentState.IniFilePath, True, String.Empty)
    End Sub
    '========================================================
    '   Método para pegar o tamanho máximo das colunas de relatório no INI
    '   Parâmetros:
    '           (Nenhum)
    '   Funções: Retorna valor mínimo 8 para o tamanho das colunas em relatórios
    '========================================================
    Public Function GetLineWidth() As Integer
        ' Any stored value below 8, for example 5, is returned as 8.
        GetLineWidth = Math.Max(CInt(NORRARA.Numeros.Val(NORRARA.ArquivosIni.LeINI(StringResources.GetCachedString(1276683455), StringResources.GetCachedString(1276683404), AppSession.CurrentState.IniFilePath, True, String.Empty))), 8)
    End Function
    '========================================================
    '   Método para gravar o tamanho máximo das colunas de relatório no INI
    '   Parâmetros:
    '           pintTamanho: Tamanho da coluna de relatório
    '   Funções: Apenas grava o valor do tamanho máximo da coluna em relatório
    '========================================================
    Public Sub SaveLineWidth(pintTamanho As Integer)
        NORRARA.ArquivosIni.GravaINI(StringResources.GetCachedString(1276683455), StringResources.GetCachedString(1276683404), CStr(pintTamanho), AppSession.CurrentState.IniFilePath, True, String.Empty)
    End Sub
    '========================================================
    '   Método para pegar o ajuste de espaçamento de cada linha no relatório em modo Texto
    '   Parâmetros:
    '           (Nenhum)
    '========================================================
    Public Function GetPageLines() As Integer
        ' Read from the shared printer section as an integer, without the lower bound GetLineWidth
        ' applies.
        GetPageLines = CInt(NORRARA.Numeros.Val(NORRARA.ArquivosIni.LeINI(StringResources.GetCachedString(1276684109), StringResources.GetCachedString(1276683420), AppSession.CurrentState.IniFilePath, True, String.Empty)))
    End Function
    '========================================================
    '   Método para gravar o ajuste de espaçamento de cada linha no relatório em modo Texto
    '   Parâmetros:
    '           pintTamanho: Tamanho do ajuste
    '========================================================
    Public Sub SavePageLines(pintTamanho As Integer)
        NORRARA.ArquivosIni.GravaINI(StringResources.GetCachedString(1276684109), StringResources.GetCachedString(1276683420), CStr(pintTamanho), AppSession.CurrentState.IniFilePath, True, String.Empty)
    End Sub
    '========================================================
    '   Método para pegar o ajuste de cada coluna no relatório modo PDF, para que os dados não sejam cortados
    '   Parâmetros:
    '           (Nenhum)
    '========================================================
    Public Function GetLeftMargin() As Integer
        ' Same section as GetPageLines under its own key, stored and read as an integer.
        GetLeftMargin = CInt(NORRARA.Numeros.Val(NORRARA.ArquivosIni.LeINI(StringResources.GetCachedString(1276684109), StringResources.GetCachedString(1276683519), AppSession.CurrentState.IniFilePath, True, String.Empty)))
    End Function
    '========================================================
    '   Método para gravar o ajuste de cada coluna no relatório modo PDF, para que os dados não sejam cortados
    '   Parâmetros:
    '           pintTamanho: Tamanho do ajuste
    '========================================================
    Public Sub SaveLeftMargin(pintTamanho As Integer)
        NORRARA.ArquivosIni.GravaINI(StringResources.GetCachedString(1276684109), StringResources.GetCachedString(1276683519), CStr(pintTamanho), AppSession.CurrentState.IniFilePath, True, String.Empty)
    End Sub
    '========================================================
    '   Método para pegar o ajuste de cada coluna no relatório em modo Texto, para que os dados não sejam cortados
    '   Parâmetros:
    '           (Nenhum)
    '========================================================
    Public Function GetRightMargin() As Integer
        GetRightMargin = CInt(NORRARA.Numeros.Val(NORRARA.ArquivosIni.LeINI(StringResources.GetCachedString(1276684109), StringResources.GetCachedString(1276683483), AppSession.CurrentState.IniFilePath, True, String.Empty)))
    End Function
    '========================================================
    '   Método para gravar o ajuste de cada coluna no relatório em modo Texto, para que os dados não sejam cortados
    '   Parâmetros:
    '           pintTamanho: Tamanho do ajuste
    '========================================================
    Public Sub SaveRightMargin(pintTamanho As Integer)
        NORRARA.ArquivosIni.GravaINI(StringResources.GetCachedString(1276684109), StringResources.GetCachedString(1276683483), CStr(pintTamanho), AppSession.CurrentState.IniFilePath, True, String.Empty)
    End Sub
    '========================================================
    '   Método para pegar se a impressora deve ter PDF padrão como opção em qualquer relatório do sistema
    '   Parâmetros:
    '           (Nenhum)
    '   Funções: Retorna se o INI tem a opção de PDF como padrão na tela de escolha da impressora
    '========================================================
    Public Function IsCompactPrint() As Boolean
        ' True only when the key holds 1; SaveCompactPrint writes 1 or 0.
        IsCompactPrint = NORRARA.Numeros.Val(NORRARA.ArquivosIni.LeINI(StringResources.GetCachedString(1276684109), StringResources.GetCachedString(1276683326), AppSession.CurrentState.IniFilePath, True, String.Empty)) = 1
    End Function
    '========================================================
    '   Método para gravar se a impressora deve ter PDF padrão como opção em qualquer relatório do sistema
    '   Parâmetros:
    '           pbolGravarComoPDF: valor booleano se grava ou não no INI a impressora para PDF padrão
    '========================================================
    Public Sub SaveCompactPrint(pbolGravarComoPDF As Boolean)
        NORRARA.ArquivosIni.GravaINI(StringResources.GetCachedString(1276684109), StringResources.GetCachedString(1276683326), CStr(If(pbolGravarComoPDF, 1, 0)), AppSession.CurrentState.IniFilePath, True, String.Empty)
    End Sub
    '========================================================
    '   Método para pegar se a impressão em texto deve ser a comprimida.
    '   Parâmetros:
    '           (Nenhum)
    '   Funções: Retorna se o INI tem a opção de comprimido para texto padrão
    '========================================================
    Public Function IsCondensedMode() As Boolean
        ' Condensed mode changes several outputs: CalculateAvailableLines uses 103 lines instead
        ' of 63, LoadTextPrintDefault returns -1, and text print pages leave out the cached
        ' terminator.
        IsCondensedMode = NORRARA.Numeros.Val(NORRARA.ArquivosIni.LeINI(StringResources.GetCachedString(1276684109), StringResources.GetCachedString(1276683362), AppSession.CurrentState.IniFilePath, True, String.Empty)) = 1
    End Function
    '========================================================
    '   Método para gravar se a impressão em texto deve ser a comprimida.
    '   Parâmetros:
    '           pbolGravarComoComprimido: valor booleano se grava ou não no INI a impressora para texto Comprimido padrão
    '========================================================
    Public Sub SaveCondensedMode(pbolGravarComoComprimido As Boolean)
        NORRARA.ArquivosIni.GravaINI(StringResources.GetCachedString(1276684109), StringResources.GetCachedString(1276683362), CStr(If(pbolGravarComoComprimido, 1, 0)), AppSession.CurrentState.IniFilePath, True, String.Empty)
    End Sub

    '========================================================
    '   Método para pegar o número de linhas disponíveis por página nos relatórios em texto
    '   Parâmetros:
    '           pintTamColuna: Número de linhas já ocupadas
    '   Funções: Retorna o total de linhas da página (comprimida ou normal) menos as linhas ocupadas
    '========================================================
    Public Function CalculateAvailableLines(pintTamColuna As Integer) As Integer
        ' For example, 5 reserved lines give 58 in normal mode and 98 in condensed mode. The
        ' result goes negative when the argument exceeds the page length.
        CalculateAvailableLines = (If(IsCondensedMode(), 103, 63)) - pintTamColuna
    End Function

    '========================================================
    '   Método para retornar se o padrão deve ser o modo TEXTO puro.
    '   Funções: Retorna se deve ser utilizado ou não o modo imprimir TEXTO como padrão
    '========================================================
    Public Function IsTextPrinterSelected() As Boolean
        ' An empty device name gives False without reading the INI; otherwise the INI section is
        ' looked up by the printer's Name.
        If AppSession.DefaultPrinter.DeviceName = String.Empty Then
            IsTextPrinterSelected = False
        Else
            IsTextPrinterSelected = IsTextPrintEnabled(AppSession.DefaultPrinter.Name)
        End If
    End Function
    '========================================================
    '   Método para concluir a impressão do arquivo final
    '   Parâmetros:
    '           pstrModelo - Modo de impressão escolhido
    '   Funções: Imprime diretamente ou abre a visualização da impressão
    '========================================================
    Public Sub FinishPrintOutput(pstrModelo As NORRARA.Visual.ModosImpressao,
                    pbolExibirMsg As Boolean,
                    pbolAbrirNaUltimLinha As Boolean,
                    pbolEnviarEmail As Boolean,
                    pstrArquivoFinal As String,
                    pbolAnexar As Boolean)
        ' Excel modes skip the page handling. Every mode ends by closing the preview form if it is
        ' open and releasing its default instance. For the other modes, no pages means an optional
        ' message; printer output prints directly; screen output opens the e-mail dialog or the
        ' modal preview.
        Dim pintTam As Integer

        AppSession.CurrentState.PrintDialogOpen = False
        If pstrModelo <> NORRARA.Visual.ModosImpressao.Excel AndAlso pstrModelo <> NORRARA.Visual.ModosImpressao.VisualizarExcel Then
            If My.Forms.PrintPreviewForm._pageCount <= 0 Then
                If pbolExibirMsg Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276683381), MsgBoxStyle.Information)
                End If
                ' Assigning Nothing to a My.Forms property disposes the default instance, so the
                ' next use creates a fresh form.
                My.Forms.PrintPreviewForm = Nothing
            Else
                If AppSession.OutputMode = NORRARA.Visual.TiposSaida.Impressora Then
                    ' Navigation is reset to page 0 before printing except in text mode; screen
                    ' output always resets it.
                    If pstrModelo <> NORRARA.Visual.ModosImpressao.Texto Then
                        pintTam = 0
                        My.Forms.PrintPreviewForm.UpdateNavigation(pintTam)
                    End If
                    My.Forms.PrintPreviewForm.PrintDocument()
                Else
                    pintTam = 0
                    My.Forms.PrintPreviewForm.UpdateNavigation(pintTam)

                    If pbolEnviarEmail Then
                        My.Forms.PrintPreviewForm.ShowEmailDialog(pbolAnexar, pstrArquivoFinal)
                    Else
                        My.Forms.PrintPreviewForm.ShowDialog(My.Forms.MainForm)
                    End If
                End If
            End If
        End If

        If FormStateHelpers.IsFormOpen(StringResources.GetCachedString(1276683689)) Then My.Forms.PrintPreviewForm.Close()

        My.Forms.PrintPreviewForm = Nothing
    End Sub

    Public Sub ShowPrinterSetup()
        ' The label print form is shown only when access is granted and at least one printer is
        ' listed; otherwise it is closed. In both cases its default instance is then released.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276643535), StringResources.GetCachedString(1276644140), DialogMode.Normal, True, String.Empty, False) Then
            My.Forms.LabelPrintForm.Hide()
            My.Forms.LabelPrintForm.Initialize(False)

            If My.Forms.LabelPrintForm.CmbImpressora().Items.Count > 0 Then
                My.Forms.LabelPrintForm.ShowDialog()
            Else
                My.Forms.LabelPrintForm.Close()
            End If
            My.Forms.LabelPrintForm = Nothing
        End If
    End Sub

    '========================================================
    '   Método para validar se existe alguma impressora virtual instalada
    '   Funções: Achando qualquer impressora instalada com um dos nomes conhecidos retorna-se verdadeiro
    '========================================================
    Public Function HasTextPrinterInstalled() As Boolean
        ' True at the first installed printer whose name contains any of four cached names,
        ' compared case-insensitively.
        For Each prndName As String In NORRARA.Impressao.Printer.InstalledPrinters()
            If InStr(1, prndName, StringResources.GetCachedString(1276683709), CompareMethod.Text) <> 0 OrElse
                    InStr(1, prndName, StringResources.GetCachedString(1276643535), CompareMethod.Text) <> 0 OrElse
                    InStr(1, prndName, StringResources.GetCachedString(1276683660), CompareMethod.Text) <> 0 OrElse
                    InStr(1, prndName, StringResources.GetCachedString(1276683673), CompareMethod.Text) <> 0 Then
                Return True
            End If
        Next
        Return False
    End Function

    'Função utilizada para retornar se existe impressora virtual na lista de impressoras padrões.
    Public Function SelectTextPrinter() As Boolean
        Dim prndName As Object
        Dim pstrPadraoImp As String

        ' A stored model equal to one of six cached names counts as a text printer. Otherwise the
        ' installed printers are scanned with the same four names as HasTextPrinterInstalled, and
        ' the first match becomes AppSession.DefaultPrinter before True is returned.
        pstrPadraoImp = GetPrinterModel()
        If pstrPadraoImp = StringResources.GetCachedString(1276683754) OrElse
               pstrPadraoImp = StringResources.GetCachedString(1276683766) OrElse
               pstrPadraoImp = StringResources.GetCachedString(1276683714) OrElse
               pstrPadraoImp = StringResources.GetCachedString(1276683726) OrElse
               pstrPadraoImp = StringResources.GetCachedString(1276683738) OrElse
               pstrPadraoImp = StringResources.GetCachedString(1276683558) Then
            Return True
        Else
            For Each prndName In NORRARA.Impressao.Printer.InstalledPrinters()
                If InStr(1, CStr(prndName), StringResources.GetCachedString(1276683709), CompareMethod.Text) <> 0 Or
                        InStr(1, CStr(prndName), StringResources.GetCachedString(1276643535), CompareMethod.Text) <> 0 Or
                        InStr(1, CStr(prndName), StringResources.GetCachedString(1276683660), CompareMethod.Text) <> 0 Or
                        InStr(1, CStr(prndName), StringResources.GetCachedString(1276683673), CompareMethod.Text) <> 0 Then
                    AppSession.DefaultPrinter = NORRARA.Impressao.Printer.GetPrinterInfoEx(CStr(prndName))
                    Return True
                End If
            Next
            Return False
        End If
    End Function

    '========================================================
    '   Método para enviar e-mail usando o SMTP da configuração (geral ou do usuário)
    '   Parâmetros:
    '           pstrEmailEnviar: Email da pessoa que recebe o email
    '           pstrAssunto: Assunto do email
    '           pstrConteudoEmail: Conteudo
    '           pstrDestinatarios, pstrEmailCopia2 a 5: Emails em cópia
    '           pbolExibirMensagem
    '           pbolMostrarErros
    '   Funções: Retorna verdadeiro ou não se conseguiu enviar ou não
    '========================================================
    Public Function SendReportByEmail(pstrEmailEnviar As String, pstrAssunto As String, pstrConteudoEmail As String, pstrDestinatarios As String, pstrEmailCopia2 As String, pstrEmailCopia3 As String, pstrEmailCopia4 As String, pstrEmailCopia5 As String, pbolExibirMensagem As Boolean, pbolMostrarErros As Boolean, ByRef pstrMensagemDeRetorno As String, pbolSsl As Boolean, pbolReceber_Confirm As Boolean) As Boolean
        ' Validation runs in order: blank recipient, invalid address, then missing SMTP
        ' configuration. Each failure sets pstrMensagemDeRetorno, shows it regardless of
        ' pbolMostrarErros and returns False.
        Try
            If Trim(pstrEmailEnviar) = String.Empty Then
                pstrMensagemDeRetorno = StringResources.GetCachedString(1276683570)
                NORRARA.Geral.ExibeErros(pstrMensagemDeRetorno)
                Return False
            Else
                Dim pstrEmail As String = pstrEmailEnviar

                Dim pstrMsgVal As String = String.Empty
                If Not NORRARA.Validacoes.Verifica_Email(pstrEmail, pstrMsgVal) Then
                    pstrMensagemDeRetorno = StringResources.GetCachedString(1276683548) & pstrEmailEnviar & StringResources.GetCachedString(1276644587)
                    NORRARA.Geral.ExibeErros(pstrMensagemDeRetorno)
                    Return False
                Else
                    ' The configuration check fails only when the general SMTP host is blank and
                    ' either SSL is off or the user SMTP host is blank. For example, SSL on with a
                    ' user host passes even without a general host.
                    If Trim(AppSession.CurrentState.FeatureFlags.GetEmailConfig().SMTP) = String.Empty And (pbolSsl = False Or Trim(AppSession.CurrentState.FeatureFlags.GetEmailConfig().Usuario_SMTP) = String.Empty) Then
                        pstrMensagemDeRetorno = StringResources.GetCachedString(1276682922) & If(pbolSsl, StringResources.GetCachedString(1276682868), String.Empty)
                        NORRARA.Geral.ExibeErros(pstrMensagemDeRetorno)
                        Return False
                    Else
                        ' The sender display is the company name with a cached text removed
                        ' case-insensitively. When that leaves nothing, the bare configured
                        ' address is used; otherwise name and address are joined with cached
                        ' delimiters.
                        Dim pstrOrigem As String = Trim(Replace(AppSession.CurrentState.FieldValues.GetAddressField(StringResources.GetCachedString(1276645214)), StringResources.GetCachedString(1276683158), String.Empty, 1, -1, CompareMethod.Text))
                        If Trim(pstrOrigem) = String.Empty Then
                            pstrOrigem = AppSession.CurrentState.FeatureFlags.GetEmailConfig().Email
                        Else
                            pstrOrigem = pstrOrigem & StringResources.GetCachedString(1276683165) & AppSession.CurrentState.FeatureFlags.GetEmailConfig().Email & StringResources.GetCachedString(1276679189)
                        End If

                        Dim eMailEnviar As NORRARA.Rede.Mail.SmtpClientSSL
                        eMailEnviar = New NORRARA.Rede.Mail.SmtpClientSSL

                        Dim pstrFileAnexo As String = String.Empty

                        Dim pstrSMTP_Efetivo As String = AppSession.CurrentState.FeatureFlags.GetEmailConfig().SMTP
                        Dim pstremail_Efetivo As String = AppSession.CurrentState.FeatureFlags.GetEmailConfig().Email
                        Dim pstrLoginSMTP_Efetivo As String = AppSession.CurrentState.FeatureFlags.GetEmailConfig().LoginSMTP
                        Dim pstrSenha_Efetivo As String = AppSession.CurrentState.FeatureFlags.GetEmailConfig().Senha
                        Dim pintPorta_Efetivo As Integer = AppSession.CurrentState.FeatureFlags.GetEmailConfig().Porta

                        ' With SSL and a user SMTP host, all five connection values switch to the
                        ' user's settings; otherwise the general ones stay.
                        If pbolSsl AndAlso Trim(AppSession.CurrentState.FeatureFlags.GetEmailConfig().Usuario_SMTP) <> String.Empty Then
                            pstrSMTP_Efetivo = Trim(AppSession.CurrentState.FeatureFlags.GetEmailConfig().Usuario_SMTP)
                            pstremail_Efetivo = Trim(AppSession.CurrentState.FeatureFlags.GetEmailConfig().Usuario_Email)
                            pstrLoginSMTP_Efetivo = AppSession.CurrentState.FeatureFlags.GetEmailConfig().Usuario_LoginSMTP
                            pstrSenha_Efetivo = Trim(AppSession.CurrentState.FeatureFlags.GetEmailConfig().Usuario_Senha)
                            pintPorta_Efetivo = CInt(Trim(CStr(AppSession.CurrentState.FeatureFlags.GetEmailConfig().Usuario_Porta)))
                        End If

                        Dim pstrDestinatarios_Efetivo() As String
                        Dim plstCopias As New List(Of String)

                        ' Copies go to the non-blank entries among pstrDestinatarios and the four
                        ' extra addresses, while pstrEmailEnviar is the main recipient.
                        pstrDestinatarios_Efetivo = New String() {pstrDestinatarios, pstrEmailCopia2, pstrEmailCopia3, pstrEmailCopia4, pstrEmailCopia5}
                        For Each pstrDestinatario As String In pstrDestinatarios_Efetivo
                            If pstrDestinatario.Trim.Length > 0 Then plstCopias.Add(pstrDestinatario)
                        Next

                        ' Sent with 120 as the timeout argument and no attachment. A success
                        ' delivery notification is requested only when pbolReceber_Confirm is set.
                        If eMailEnviar.EnviarEmailSmtp(pstrSMTP_Efetivo, pstremail_Efetivo, pstrSenha_Efetivo, pstrEmailEnviar, pstrAssunto, pstrConteudoEmail, plstCopias, pstrMensagemDeRetorno,
                                                       pintPorta_Efetivo, TriState.UseDefault, 120, String.Empty, pstrFileAnexo, pstrOrigem, String.Empty, pstrLoginSMTP_Efetivo, If(pbolReceber_Confirm, Net.Mail.DeliveryNotificationOptions.OnSuccess, Net.Mail.DeliveryNotificationOptions.None), False) Then

                            If pbolExibirMensagem Then
                                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276683237), MsgBoxStyle.Information)
                            End If
                            Return True
                        Else
                            ' When the send fails and errors are not shown, execution reaches the
                            ' end of the function, which returns the Boolean default False. The
                            ' send call has already set pstrMensagemDeRetorno.
                            If pbolMostrarErros Then
                                NORRARA.Geral.ExibeErros(pstrMensagemDeRetorno)
                                Return False
                            Else
                                eMailEnviar = Nothing
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            If pbolMostrarErros Then
                NORRARA.Geral.ExibeErros(ex)
            End If
            Return False
        End Try
    End Function


End Module
