' Builds a monthly sales-style report for QueryForm23 from the form's filter controls, either as
' paged text pages sent to the print preview form or as a query definition handed to a preview
' source or report renderer. PrintMonthlyReport2 and SendMonthlyReport each assemble the same kind
' of SQL criteria string from the filter boxes, date pickers and the checked items of the result
' list, then go their separate ways. The print path runs one grand-total query, one row query, one
' total query per month and then one query per row and month, laying three months per text line.
' Errors in either path set _queryFailed and are shown through ExibeErros.
Imports NORRARA.Dados
Imports NORRARA.Geral
Imports NORRARA.Formatacao
Imports NORRARA.Impressao
Imports NORRARA.Visual
Imports NORRARA

Partial Public NotInheritable Class QueryForm23
    Inherits System.Windows.Forms.Form

#Region "Funcoes"

    ''' <summary>
    ''' Lays out one block per row of the main query: a line with code, description, value and share
    ''' of the grand total, then the months three per line, each with that row's value and its share
    ''' of the month's total. Pages are flushed when the 56-line budget would be passed or rows run
    ''' out. With 12 months and 50 rows this issues 2 + 12 + 50 × 12 = 614 queries.
    ''' </summary>
    Private Sub PrintMonthlyReport2()

        ' Any runtime error jumps to tratar, which flags the query as failed instead of letting
        ' the exception reach the caller.
        On Error GoTo tratar

        Dim loop1 As Integer, loop2 As Integer
        Dim mensagem As String
        Dim whereAux As String, quebraSql As String
        Dim inicio As Date, fim As Date
        Dim rs As NORRARA.Dados.Recordset = Nothing
        Dim rs1 As NORRARA.Dados.Recordset = Nothing
        Dim campoData As String
        Dim qtAnos As Integer
        '
        Dim meses() As DateTime
        Dim vlrTotalMes() As Double
        Dim totalAno As Double
        '
        ' variáveis para impressão
        Dim linhas As Integer, totalLinhasPorPagina As Integer
        Dim pag As Integer
        Dim codigo As Integer
        Dim valor As Double, percentual As Double, vlrTotalDoMes As Double
        '
        inicio = GetStartDatePicker().Value
        fim = GetEndDatePicker().Value
        campoData = StringResources.GetCachedString(1276822729)
        ' The absolute month difference makes the array size independent of which picker holds the
        ' later date; pickers 11 months apart give qtAnos = 11 and 12 month slots.
        qtAnos = Math.Abs(DateDiff(DateInterval.Month, inicio, fim))
        whereAux = String.Empty
        ' Numeric filters are added only when Val of the box is non-zero, so an empty or
        ' non-numeric box adds no criterion.
        whereAux = whereAux & If(Val(GetCustomerBox().Text) = 0, String.Empty, StringResources.GetCachedString(1277052218) & Val(GetCustomerBox().Text))
        whereAux = whereAux & If(Val(GetDescriptionToBox().Text) = 0, String.Empty, StringResources.GetCachedString(1276146076) & Val(GetDescriptionToBox().Text))
        whereAux = whereAux & If(Val(GetThirdFilterBox().Text) = 0, String.Empty, StringResources.GetCachedString(1276273968) & Val(GetThirdFilterBox().Text))
        ' Single quotes in free text are doubled so the value stays inside its SQL string literal.
        whereAux = whereAux & If(Trim(GetSearchTextBox().Text) = String.Empty, String.Empty, StringResources.GetCachedString(1276273946) & Replace(GetSearchTextBox().Text, "'", "''") & StringResources.GetCachedString(1276645316))
        whereAux = whereAux & GetCodeDescription()
        ' The document text is wrapped in the database's CarLike characters, giving a partial
        ' match rather than an exact one.
        whereAux = whereAux & If(GetDocumentToBox().Text = String.Empty, String.Empty, StringResources.GetCachedString(1276273985) & AppSession.GetDatabase().CarLike & Replace(GetDocumentToBox().Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316))
        whereAux = whereAux & BuildPeriodClause()
        whereAux = whereAux & GetSituationFilter()
        whereAux = whereAux & If(GetNumberBox().Text = String.Empty, String.Empty, StringResources.GetCachedString(1276281263) & Replace(GetNumberBox().Text, "'", "''") & StringResources.GetCachedString(1276189780))
        ' When the canceled option is checked, both the cancel date and the issue start date are
        ' converted to database date literals by CDataDB before being joined into the clause.
        whereAux = whereAux & If(GetIncludeCanceledCheck().Checked, StringResources.GetCachedString(1276281135) & AppSession.GetDatabase().CDataDB(CStr(GetCancelDatePicker().Value), True) & StringResources.GetCachedString(1276284565) & AppSession.GetDatabase().CDataDB(CStr(GetIssueStartPicker().Value), True) & StringResources.GetCachedString(1276284612), String.Empty)
        ' The criteria fragments are handed to MontaCriteriosSql as one string; the per-month
        ' queries below pass it through the same call again with their extra conditions appended.
        whereAux = AppSession.GetDatabase().MontaCriteriosSql(whereAux, True)
        '
        Dim lista As NORRARA.Visual.ListView = GetResultList()
        ' The checked items of the result list become an extra clause for the row query only; the
        ' total queries never see it.
        Dim filtroLista As String = FormStateHelpers.JoinCheckedItemNames(lista, True, String.Empty)
        SetResultList(lista)
        '
        ' BUSCA DADOS NOTAS
        '
        quebraSql = StringResources.GetCachedString(1276284470) & whereAux
        ' Total das notas
        If AppSession.GetDatabase().TBExecutaSql(quebraSql, rs1, String.Empty, True, String.Empty, False) > 0 Then
            ' The grand total is formatted to two decimals as text and converted back to Double;
            ' it stays 0 when the query returns no rows and is the base for every row's
            ' percentage.
            totalAno = CDbl(ReportHelper.FormatTwoDecimals(CStr(Numeros.ToString(rs1.Value(StringResources.GetCachedString(1276900229)))), String.Empty))
        Else
            totalAno = 0
        End If
        quebraSql = StringResources.GetCachedString(1276284482) & whereAux & StringResources.GetCachedString(1276284797) & filtroLista
        ' With no rows there is nothing to print, so the sub ends without adding any page.
        If AppSession.GetDatabase().TBExecutaSql(quebraSql, rs, String.Empty, True, String.Empty, False) <= 0 Then
            Exit Sub
        End If
        '
        ' Montagem dos meses
        '
        Dim dataAux As Date
        Dim vlrMes As Double
        pag = 1
        mensagem = String.Empty
        ' Both arrays get qtAnos + 1 slots because the loop bounds below are inclusive.
        ReDim vlrTotalMes(qtAnos)
        ReDim meses(qtAnos)
        For loop1 = 0 To qtAnos
            ' Months are counted forward from the end picker's date: if it falls in March, index 2
            ' gives May, and the month's total is filtered by that year and month on campoData.
            dataAux = DateAdd(DateInterval.Month, loop1, fim)
            ' Total no mês
            quebraSql = StringResources.GetCachedString(1276284470) & AppSession.GetDatabase().MontaCriteriosSql(whereAux & StringResources.GetCachedString(1276281701) & campoData & StringResources.GetCachedString(1277043279) & Year(dataAux) & StringResources.GetCachedString(1276281668) & campoData & StringResources.GetCachedString(1277043279) & Month(dataAux), True)
            If AppSession.GetDatabase().TBExecutaSql(quebraSql, rs1, String.Empty, True, String.Empty, False) > 0 Then
                vlrMes = CDbl(ReportHelper.FormatTwoDecimals(CStr(Numeros.ToString(rs1.Value(StringResources.GetCachedString(1276900229)))), String.Empty))
            Else
                vlrMes = 0
            End If
            '
            meses(loop1) = dataAux
            vlrTotalMes(loop1) = vlrMes
        Next
        '
        Dim ano As String = "Per?odo De " & Formatacao.Formata_Data(fim, Formatacao.FormatoDatas.Brasil) & " a " & Formatacao.Formata_Data(inicio, Formatacao.FormatoDatas.Brasil) & StringResources.GetCachedString(1276837057)
        '
        ' Conta total de linhas por página
        '
        totalLinhasPorPagina = Fix((qtAnos + 1) / 3) + 1
        If ((qtAnos + 1) Mod 3) <> 0 Then totalLinhasPorPagina += 1
        '
        Do
            ' The page is flushed before a row whose block would push the count past 56, and once
            ' more when the recordset is exhausted so the last partial page is printed.
            If (linhas > 56 Or totalLinhasPorPagina + linhas > 56 Or rs.EOF) Then
                ' Se a linha excedeu o limite de linhas, imprimir página
                mensagem = ReportHelper.BuildReportHeader(StringResources.GetCachedString(1276284084), ano, True, pag, True, False, True, False, False, Nothing) & New String("-"c, 134) & StringResources.GetCachedString(1276207630) _
                 & Space(94) & StringResources.GetCachedString(1276210983) & New String("-"c, 134) & StringResources.GetCachedString(1276644135) & mensagem

                ' Mode 0 sends the page with the text printer's compressed prefix for the default
                ' printer; mode 1 sends the page text with its own leading string and no printer
                ' variant.
                If Me._printMode = CType(0, ModosImpressao) Then
                    Dim tp1 As New TextPrinterEsc(CType(CInt(ReportHelper.IsTextPrintEnabled(AppSession.DefaultPrinter.DeviceName)), TextPrinterEsc.PadroesImpressaoModoTexto))
                    My.Forms.PrintPreviewForm.AddPage(mensagem, tp1.Compactado & mensagem, True, False)

                ElseIf Me._printMode = CType(1, ModosImpressao) Then
                    My.Forms.PrintPreviewForm.AddPage(StringResources.GetCachedString(1276207684) & mensagem, String.Empty, True, False)
                End If

                ' Resetting the buffer and line count here keeps the header from being prepended
                ' twice to the same rows.
                mensagem = String.Empty
                linhas = 0
                pag += 1
                '
                ' Verificando se já encerrou a impressão
                '
                If rs.EOF Then Exit Do
            End If

            ' The row's code is reused below as an extra filter, so each month value is the row's
            ' own share of that month.
            codigo = CInt(Val(rs.Value(StringResources.GetCachedString(1276210951))))
            valor = CDbl(Numeros.ToString(rs.Value(StringResources.GetCachedString(1276208059))))
            ' Percentages of the grand total come from Numeros.CalculaBasePercentual with totalAno
            ' as the base.
            percentual = Numeros.CalculaBasePercentual(totalAno, valor)

            ' The description is fixed at 40 characters and followed by 59 spaces so value and
            ' percentage line up in the 134-column layout.
            mensagem = mensagem & FormatEx(CStr(codigo), StringResources.GetCachedString(1276829225), False, True, False, False) & StringResources.GetCachedString(1276679867) _
             & FormatEx(CStr(rs.Value(StringResources.GetCachedString(1276645214))), New String("@"c, 40) & StringResources.GetCachedString(1276641638), False, True, False, False) & Space(59) _
             & FormatEx(CStr(valor), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), False, True, False, False) & StringResources.GetCachedString(1276679867) _
             & FormatEx(CStr(percentual), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), False, True, False, False) & StringResources.GetCachedString(1276247009)

            mensagem = mensagem & StringResources.GetCachedString(1276208107)

            ' Months are read from the arrays filled above, so the month totals are queried once
            ' and reused for every row.
            For loop2 = 0 To qtAnos
                ' Dados do mês
                dataAux = meses(loop2)
                vlrTotalDoMes = vlrTotalMes(loop2)
                ' Same month query as above, with the row's code appended as one more criterion.
                quebraSql = StringResources.GetCachedString(1276284470) & AppSession.GetDatabase().MontaCriteriosSql(whereAux & StringResources.GetCachedString(1276281701) & campoData & StringResources.GetCachedString(1277043279) & Year(dataAux) & StringResources.GetCachedString(1276281668) & campoData & StringResources.GetCachedString(1277043279) & Month(dataAux) & StringResources.GetCachedString(1277052218) & codigo, True)
                If AppSession.GetDatabase().TBExecutaSql(quebraSql, rs1, String.Empty, True, String.Empty, False) > 0 Then
                    vlrMes = CDbl(ReportHelper.FormatTwoDecimals(CStr(Numeros.ToString(rs1.Value(StringResources.GetCachedString(1276900229)))), String.Empty))
                Else
                    vlrMes = 0
                End If
                ' Every third month after the first starts a new piece of the block, matching the
                ' three-per-line count used for paging.
                If (loop2 Mod 3) = 0 And loop2 <> 0 Then
                    mensagem = mensagem & StringResources.GetCachedString(1276207151)
                End If

                ' Each month shows its date, the row's value and that value's share of the month's
                ' overall total rather than of the grand total.
                mensagem = mensagem & Formatacao.Format(CStr(dataAux), StringResources.GetCachedString(1276207164), False) & StringResources.GetCachedString(1276683989) _
                 & FormatEx(CStr(vlrMes), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), False, True, False, False) & StringResources.GetCachedString(1276207119) _
                 & FormatEx(CStr(Numeros.CalculaBasePercentual(vlrTotalDoMes, vlrMes)), StringResources.GetCachedString(1276842724) & ReportHelper.BuildDelimiterText(True), False, True, False, False) & StringResources.GetCachedString(1276210961)

            Next

            mensagem = mensagem & StringResources.GetCachedString(1276644135)
            ' The line count grows by the precomputed block height, not by counting lines actually
            ' written.
            linhas += totalLinhasPorPagina

            ' MoveNext must come last so the EOF test at the top of the next pass triggers the
            ' final page.
            rs.MoveNext()

        Loop

        If Me._printMode = CType(1, ModosImpressao) Then
            mensagem = mensagem & StringResources.GetCachedString(1276207708)
        End If

        Exit Sub

tratar:
        ' The failure flag lets callers of the form see that the query did not complete.
        Me._queryFailed = True
        Dim er As Exception = Err.GetException()
        ExibeErros(er, String.Empty)

    End Sub

    ''' <summary>
    ''' Builds the same style of filter criteria as the print path, then hands a three-segment query
    ''' text and nine column formats to the preview form when this form is loaded, or to the report
    ''' renderer otherwise.
    ''' </summary>
    Private Sub SendMonthlyReport()
        '
        On Error GoTo tratar
        '
        Dim mensagem As String, whereAux As String
        '
        whereAux = String.Empty
        whereAux = whereAux & If(Val(GetCustomerBox().Text) = 0, String.Empty, StringResources.GetCachedString(1277052218) & Val(GetCustomerBox().Text))
        whereAux = whereAux & If(Val(GetDescriptionToBox().Text) = 0, String.Empty, StringResources.GetCachedString(1276146076) & Val(GetDescriptionToBox().Text))
        whereAux = whereAux & If(Val(GetThirdFilterBox().Text) = 0, String.Empty, StringResources.GetCachedString(1276273968) & Val(GetThirdFilterBox().Text))
        whereAux = whereAux & If(Trim(GetSearchTextBox().Text) = String.Empty, String.Empty, StringResources.GetCachedString(1276273946) & Replace(GetSearchTextBox().Text, "'", "''") & StringResources.GetCachedString(1276645316))
        whereAux = whereAux & GetCodeDescription()
        whereAux = whereAux & If(GetDocumentToBox().Text = String.Empty, String.Empty, StringResources.GetCachedString(1276273985) & AppSession.GetDatabase().CarLike & Replace(GetDocumentToBox().Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316))
        whereAux = whereAux & BuildPeriodClause()
        whereAux = whereAux & GetSituationFilter()
        ' The number and canceled filters use different fragments from those of the print path,
        ' while the other criteria match it.
        whereAux = whereAux & If(GetNumberBox().Text = String.Empty, String.Empty, StringResources.GetCachedString(1276276438) & Replace(GetNumberBox().Text, "'", "''") & StringResources.GetCachedString(1276645316))
        whereAux = whereAux & If(GetIncludeCanceledCheck().Checked, StringResources.GetCachedString(1276273210) & AppSession.GetDatabase().CDataDB(CStr(GetCancelDatePicker().Value), True) & StringResources.GetCachedString(1276273640) & AppSession.GetDatabase().CDataDB(CStr(GetIssueStartPicker().Value), True) & StringResources.GetCachedString(1276273445), String.Empty)
        whereAux = AppSession.GetDatabase().MontaCriteriosSql(whereAux, True)
        '
        Dim lista As NORRARA.Visual.ListView = GetResultList()
        Dim sOption As String = FormStateHelpers.JoinCheckedItemNames(lista, False, String.Empty)
        SetResultList(lista)
        ' The checked item names, joined without the flag used by the print path, are prefixed by
        ' a fixed fragment, with a separator added only when at least one item is checked.
        sOption = StringResources.GetCachedString(1276265351) & If(sOption <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & sOption
        '
        mensagem = StringResources.GetCachedString(1276284135) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276927322), EnderecoService.TipoEntidade.Empresa, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276645201) & whereAux
        ' A fixed separator joins the three segments; each repeats the company's principal key
        ' from EnderecoService and the same criteria, and the second and third add their own
        ' closing clauses.
        mensagem = mensagem & StringResources.GetCachedString(1276776033)
        mensagem = mensagem & StringResources.GetCachedString(1276284171) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276927322), EnderecoService.TipoEntidade.Empresa, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276645201) & whereAux & StringResources.GetCachedString(1276283473)
        mensagem = mensagem & StringResources.GetCachedString(1276776033)
        mensagem = mensagem & StringResources.GetCachedString(1276283897) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276927322), EnderecoService.TipoEntidade.Empresa, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276645201) & whereAux & StringResources.GetCachedString(1276284797)
        '
        mensagem = mensagem & StringResources.GetCachedString(1276644595) & sOption
        '
        If Me.IsLoaded Then
            ' The nine formats are passed in column order; the first three share one mask and the
            ' last two share the numeric mask with a delimiter, the same mask used for values in
            ' the print path.
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276282885), mensagem, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276829225), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

        Else
            ' When the form is not loaded, the same source and formats go to the report renderer
            ' instead of the preview form.
            Me._reportRenderer.Fill(StringResources.GetCachedString(1276282885), mensagem, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276829225), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True)}, True, True, Nothing)

        End If

        Exit Sub

tratar:
        Me._queryFailed = True
        Dim er As Exception = Err.GetException()
        ExibeErros(er, String.Empty)

    End Sub

    ''' <summary>
    ''' Turns the checked items of the options list into one OR group appended with AND, or an empty
    ''' string when nothing is checked.
    ''' </summary>
    Private Function GetCheckedItemsFilter() As String

        If GetOptionsList().CheckedIndices.Count <= 0 Then
            Return String.Empty
        End If

        Dim auxSql_ As String = String.Empty

        ' Every item is tested by index, so the checked ones join in list order.
        For loop1 As Integer = 0 To GetOptionsList().Items.Count - 1
            '
            If GetOptionsList().GetItemChecked(loop1) Then
                ' Each item's text goes through Val, so "3" and "7" give two numeric conditions
                ' joined by OR, and a non-numeric item becomes 0.
                auxSql_ = auxSql_ & If(auxSql_ = String.Empty, String.Empty, " OR ") & StringResources.GetCachedString(1276178530) & Val(GetOptionsList().Items(loop1)) & StringResources.GetCachedString(1276644595)

            End If
        Next

        ' The parentheses keep the OR group from loosening the AND criteria it is appended to.
        Return " AND (" & auxSql_ & ")"

    End Function

#End Region

#Region "Funcoes compartilhadas"

    ''' <summary>
    ''' Rotinas de clique de link
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub OnLinkLabelClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

        ' Opens or brings forward the page entry form; the boolean result decides whether its code
        ' field is filled.
        Dim b As Boolean = FormStateHelpers.ShowOrActivateForm(My.Forms.PageEntryForm, False, False, True, True, StringResources.GetCachedString(1276645968), DialogMode.Normal, DialogResult.None)
        If b Then
            ' Val keeps the leading number of the selected option's text, so text without a
            ' leading number writes "0".
            My.Forms.PageEntryForm.CodeBox.Text = CStr(Val(GetOptionsList().Text))
        End If

    End Sub

#End Region

End Class
