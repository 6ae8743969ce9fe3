' Builds several report variants from one shared set of form filters. Each Print method joins the
' numeric boxes, the combo selection, both date pickers, the search text, BuildFilterClause and
' BuildColumnList into one criteria string, and passes it through MontaCriteriosSql before any
' query uses it. PrintMonthlyComparison pages its own fixed-width text: it caches one total per
' month first, then walks the row recordset and sends finished pages to the printer or preview
' form. The other Print methods only assemble a query and hand it to the preview form or
' _listLoader. The remaining handlers connect SearchTextBox to a field lookup, a lookup dialog and
' the product form.
Partial Public NotInheritable Class CarReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prints a paged fixed-width report. Each row from the main query shows its value and its
    ''' share of the overall total, followed by one value and percentage for each month in the
    ''' picked range. Month totals are queried once into arrData and arrQtde and reused for every
    ''' row, so the per-row month queries fetch only that row's own figure. _printMode decides
    ''' whether pages go to the printer or to the preview form.
    ''' </summary>
    Private Sub PrintMonthlyComparison()
        ' Counts the lines used on the current page. It starts at 0, grows by li_num_col for each
        ' row, and returns to 0 when a page is flushed.
        Dim rst As Integer
        On Error GoTo erro

        Dim wnm As String
        Dim apm As String
        Dim wli As String
        Dim sql As String
        Dim cst As String
        Dim v_data As Date
        Dim v_qtde_meses As Integer
        Dim v_cabecalho As String
        ' Reused for the overall total, every month total and every row-month figure; each query
        ' overwrites what the previous one left in it.
        Dim dsMae As NORRARA.Dados.Recordset = Nothing
        Dim Ds As NORRARA.Dados.Recordset = Nothing
        Dim msg As String
        Dim data_inicio As Date, data_base1 As Date
        Dim linhas_porpagina As Integer
        Dim pag As Integer
        Dim meses As Integer
        Dim valor_custeado As Double
        Dim valor_custeado_pci As Double
        Dim porcento As Double
        Dim base_prev As Double
        Dim custo_base2 As Double
        Dim data_base_referencia As Date
        Dim arrQtde() As Double
        Dim arrData() As Date

        ' Holds the number of lines one row occupies; the overflow check compares it against the
        ' 56-line page limit.
        Dim li_num_col As Integer

        data_inicio = StartDatePicker.Value
        data_base1 = EndDatePicker.Value
        cst = StringResources.GetCachedString(1276822729)

        ' Math.Abs lets the pickers be set in either order. For example, start in January and end
        ' in April of the same year gives 3, and the loop then covers four months.
        v_qtde_meses = Math.Abs(DateDiff(DateInterval.Month, data_inicio, data_base1))

        ' A numeric box adds its clause only when Val returns nonzero, so blank or non-numeric
        ' text adds nothing. The combo adds a clause unless it holds one fixed value, and the
        ' search text has its single quotes doubled before it is embedded.
        wnm = If(Val(NameTextBox.Text) <> 0, StringResources.GetCachedString(1276239388) & Val(NameTextBox.Text), String.Empty) & _
              If(Val(FilterTextBox.Text) <> 0, StringResources.GetCachedString(1276239438) & Val(FilterTextBox.Text), String.Empty) & _
              If(FilterComboBox.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276239803) & Val(FilterComboBox.Text)) & _
              BuildFilterClause(True) & _
              StringResources.GetCachedString(1276239844) & AppSession.GetDatabase().CDataDB(CStr(EndDatePicker.Value), True) & _
              StringResources.GetCachedString(1276239830) & AppSession.GetDatabase().CDataDB(CStr(StartDatePicker.Value), True) & _
              If(SearchTextBox.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276239616) & SearchTextBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276189780))

        wnm += BuildColumnList()

        ' wnm is processed here once and then reused by every query below, including the month
        ' queries that run it through MontaCriteriosSql a second time with extra conditions.
        wnm = AppSession.GetDatabase().MontaCriteriosSql(wnm, True)

        ' apm holds the checked FilterListView items, joined with True as the flag where the other
        ' reports pass False. It is appended only to the row query, never to the total or month
        ' queries.
        apm = FormStateHelpers.JoinCheckedItemNames(FilterListView, True, String.Empty)

        wli = StringResources.GetCachedString(1276247318) & wnm

        ' Fetches the overall total for the filters. It is rounded, formatted to two decimals and
        ' parsed back so it matches the printed precision, and it stays 0 when the query returns
        ' no rows.
        If AppSession.GetDatabase().TBExecutaSql(wli, dsMae, String.Empty, True, String.Empty, False) > 0 Then
            valor_custeado_pci = CDbl(ReportHelper.FormatTwoDecimals(CStr(NORRARA.Numeros.Arredonda(dsMae.Value(StringResources.GetCachedString(1276900229)))), String.Empty))
        Else
            valor_custeado_pci = 0
        End If

        wli = StringResources.GetCachedString(1276246708) & wnm & StringResources.GetCachedString(1276238168) & apm

        ' When the main query returns no rows, the method ends before any page is built.
        If AppSession.GetDatabase().TBExecutaSql(wli, Ds, String.Empty, True, String.Empty, False) <= 0 Then Exit Sub

        pag = 1
        msg = String.Empty

        ' ReDim to v_qtde_meses gives indices 0 through v_qtde_meses, which is one slot for each
        ' pass of the month loop.
        ReDim arrQtde(v_qtde_meses)
        ReDim arrData(v_qtde_meses)
        For meses = 0 To v_qtde_meses

            ' Months are counted forward from the earlier of the two picker values.
            v_data = DateAdd(DateInterval.Month, meses, If(data_inicio < data_base1, data_inicio, data_base1))

            ' Adds year and month conditions on cst to wnm. porcento holds the month total here;
            ' the variable is reused later for row percentages.
            sql = StringResources.GetCachedString(1276247318) & AppSession.GetDatabase().MontaCriteriosSql(wnm & StringResources.GetCachedString(1276247900) & cst & StringResources.GetCachedString(1277043279) & Year(v_data) & StringResources.GetCachedString(1276247178) & cst & StringResources.GetCachedString(1277043279) & Month(v_data), True)
            If AppSession.GetDatabase().TBExecutaSql(sql, dsMae, String.Empty, True, String.Empty, False) > 0 Then
                porcento = CDbl(ReportHelper.FormatTwoDecimals(CStr(NORRARA.Numeros.Arredonda(dsMae.Value(StringResources.GetCachedString(1276900229)))), String.Empty))
            Else
                porcento = 0
            End If

            ' Dates and totals are stored by month index so that the row loop can read them back
            ' without querying totals again.
            arrData(meses) = v_data
            arrQtde(meses) = porcento
        Next

        ' The header shows the end picker's month and year before the start picker's.
        v_cabecalho = StringResources.GetCachedString(1276174529) & NORRARA.Formatacao.Formata_Data(data_base1, NORRARA.Formatacao.FormatoDatas.MesAno) & _
        StringResources.GetCachedString(1276868679) & NORRARA.Formatacao.Formata_Data(data_inicio, NORRARA.Formatacao.FormatoDatas.MesAno) & StringResources.GetCachedString(1276837057)

        ' A row takes one summary line plus one line for each group of up to three months. With
        ' four months, Fix(4/3)+1 = 2 and the remainder of 1 adds one more, giving 3; with six
        ' months, Fix(6/3)+1 = 3 and there is no remainder.
        li_num_col = Fix((v_qtde_meses + 1) / 3) + 1
        If ((v_qtde_meses + 1) Mod 3) <> 0 Then li_num_col += 1

        While True

            ' A page is flushed before the current row when that row would not fit in 56 lines, or
            ' when the rows run out. With li_num_col = 3, the test 3 + rst > 56 first holds at rst
            ' = 54, so 18 rows fill a page.
            If rst > 56 Or (li_num_col + rst) > 56 Or Ds.EOF Then

                ' The page header, dash rules and column titles are placed before the row text
                ' accumulated in msg, so msg must hold only row text when this runs.
                msg = ReportHelper.BuildReportHeader(StringResources.GetCachedString(1276246952), v_cabecalho, True, pag, True, False, True, False, False, Nothing) & _
                      New String("-"c, 134) & _
                      StringResources.GetCachedString(1276207630) & _
                      Space(94) & _
                      StringResources.GetCachedString(1276210983) & _
                      New String("-"c, 134) & _
                      StringResources.GetCachedString(1276644135) & _
                      msg

                ' In printer mode, AddPage receives the plain text and a copy prefixed with
                ' cmp.Compactado, where cmp is chosen by IsTextPrintEnabled for the default
                ' printer. In preview mode, the text is wrapped in fixed prefix and suffix strings
                ' instead.
                If _printMode = NORRARA.Visual.ModosImpressao.Impressora Then
                    Dim cmp As New NORRARA.Impressao.TextPrinterEsc(CType(CInt(ReportHelper.IsTextPrintEnabled(AppSession.DefaultPrinter.DeviceName)), NORRARA.Impressao.TextPrinterEsc.PadroesImpressaoModoTexto))
                    AppHost.AppSession.PrintPreviewForm.AddPage(msg, cmp.Compactado & msg, True, False)

                ElseIf _printMode = NORRARA.Visual.ModosImpressao.Visualizacao Then
                    AppHost.AppSession.PrintPreviewForm.AddPage(StringResources.GetCachedString(1276207684) & msg & StringResources.GetCachedString(1276207708), String.Empty, True, False)
                End If

                ' Page state is reset before the row that triggered the flush is processed, so
                ' that row opens the next page.
                msg = String.Empty

                rst = 0
                pag += 1

                ' The loop ends only here, after the last partial page has been added.
                If Ds.EOF Then
                    Exit Sub
                End If

            End If

            ' linhas_porpagina is read from the row. It is the first printed column and also the
            ' extra condition in every month query, which ties the month figures to this row.
            linhas_porpagina = Val(Ds.Value(StringResources.GetCachedString(1276210951)))
            valor_custeado = CDbl(NORRARA.Numeros.Arredonda(Ds.Value(StringResources.GetCachedString(1276208059))))
            ' Computes the row's share from the overall total fetched before the loop and the
            ' row's rounded value.
            porcento = NORRARA.Numeros.CalculaBasePercentual(valor_custeado_pci, valor_custeado)

            msg = msg & NORRARA.Formatacao.FormatEx(CStr(linhas_porpagina), StringResources.GetCachedString(1276829225), False, True, False, False) & StringResources.GetCachedString(1276679867) & _
                  NORRARA.Formatacao.FormatEx(CStr(Ds.Value(StringResources.GetCachedString(1276645214))), New String("@"c, 40) & StringResources.GetCachedString(1276641638), False, True, False, False) & _
                  Space(59) & _
                  NORRARA.Formatacao.FormatEx(CStr(valor_custeado), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), False, True, False, False) & StringResources.GetCachedString(1276679867) & _
                  NORRARA.Formatacao.FormatEx(CStr(porcento), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), False, True, False, False) & StringResources.GetCachedString(1276247009)

            msg += StringResources.GetCachedString(1276208107)

            For meses = 0 To v_qtde_meses

                ' Takes the cached date and the month total for this column from the arrays filled
                ' before the loop.
                data_base_referencia = arrData(meses)
                base_prev = arrQtde(meses)

                ' Uses the same month conditions as the cached totals plus this row's
                ' linhas_porpagina, so custo_base2 is the row's own figure for that month, or 0
                ' when the query returns no rows.
                sql = StringResources.GetCachedString(1276247318) & AppSession.GetDatabase().MontaCriteriosSql(wnm & StringResources.GetCachedString(1276247900) & cst & StringResources.GetCachedString(1277043279) & Year(data_base_referencia) & StringResources.GetCachedString(1276247178) & cst & StringResources.GetCachedString(1277043279) & Month(data_base_referencia) & StringResources.GetCachedString(1277052218) & linhas_porpagina, True)
                If AppSession.GetDatabase().TBExecutaSql(sql, dsMae, String.Empty, True, String.Empty, False) > 0 Then
                    custo_base2 = CDbl(ReportHelper.FormatTwoDecimals(CStr(NORRARA.Numeros.Arredonda(dsMae.Value(StringResources.GetCachedString(1276900229)))), String.Empty))
                Else
                    custo_base2 = 0
                End If

                ' Inserts a separator before months 3, 6, 9 and so on, but never before month 0.
                ' This splits the month list into groups of three, which is what li_num_col
                ' counts.
                If meses Mod 3 = 0 And meses <> 0 Then
                    msg += StringResources.GetCachedString(1276207151)
                End If

                ' Each month cell prints the date, the row's value and that value's percentage of
                ' the cached month total base_prev.
                msg = msg & NORRARA.Formatacao.Format(CStr(data_base_referencia), StringResources.GetCachedString(1276207164), False) & StringResources.GetCachedString(1276683989) & _
                      NORRARA.Formatacao.FormatEx(CStr(custo_base2), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), False, True, False, False) & StringResources.GetCachedString(1276207119) & _
                      NORRARA.Formatacao.FormatEx(CStr(NORRARA.Numeros.CalculaBasePercentual(base_prev, custo_base2)), StringResources.GetCachedString(1276842724) & ReportHelper.BuildDelimiterText(True), False, True, False, False) & StringResources.GetCachedString(1276210961)

            Next

            msg += StringResources.GetCachedString(1276644135)

            ' Reserves this row's lines before moving on, so the next overflow check sees the true
            ' page fill.
            rst += li_num_col

            ' After the last row, the next check at the top of the loop sees EOF and flushes the
            ' final page.
            Ds.MoveNext()

        End While

' Any runtime error in the method jumps here and is shown through ExibeErros.
erro:

        Dim ex As Exception = Err.GetException()
        NORRARA.Geral.ExibeErros(ex, String.Empty)

    End Sub

    ''' <summary>
    ''' Does no paging of its own. It builds one query string from the shared filters and passes it,
    ''' with a title and a per-column format list, to the preview form when embedded or to
    ''' _listLoader otherwise.
    ''' </summary>
    Private Sub PrintDetailReport()

        On Error GoTo erro_

        Dim wnm As String
        Dim msg As String

        ' Uses the same filters as the other reports, but a fixed clause comes before the search
        ' text, and the search text is wrapped in a different pair of strings.
        wnm = If(Val(NameTextBox.Text) <> 0, StringResources.GetCachedString(1276239388) & Val(NameTextBox.Text), String.Empty) & _
              If(Val(FilterTextBox.Text) <> 0, StringResources.GetCachedString(1276239438) & Val(FilterTextBox.Text), String.Empty) & _
              If(FilterComboBox.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276239803) & Val(FilterComboBox.Text)) & _
              BuildFilterClause(True) & _
              StringResources.GetCachedString(1276239844) & AppSession.GetDatabase().CDataDB(CStr(EndDatePicker.Value), True) & _
              StringResources.GetCachedString(1276239830) & AppSession.GetDatabase().CDataDB(CStr(StartDatePicker.Value), True) & _
              StringResources.GetCachedString(1276241700) & _
              If(SearchTextBox.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276241693) & SearchTextBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276885380))

        Dim critFiltro, insumo As String

        insumo = StringResources.GetCachedString(1276247023)

        wnm = wnm & BuildColumnList()

        wnm = AppSession.GetDatabase().MontaCriteriosSql(wnm, True)

        ''Filtro
        critFiltro = FormStateHelpers.JoinCheckedItemNames(FilterListView, False, String.Empty)

        ' The fixed prefix is always kept. The separator is added only when at least one
        ' FilterListView item is checked, so an empty selection leaves just the prefix.
        critFiltro = StringResources.GetCachedString(1277045744) & If(critFiltro = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & critFiltro

        ' wnm appears in two query parts joined by a fixed string, so both parts are filtered the
        ' same way; critFiltro is appended once at the end.
        msg = StringResources.GetCachedString(1276246907) & insumo & StringResources.GetCachedString(1276246153) & wnm & StringResources.GetCachedString(1276246291)
        msg += StringResources.GetCachedString(1276776033)
        msg = msg & StringResources.GetCachedString(1276249755) & wnm
        msg = msg & StringResources.GetCachedString(1276644595) & critFiltro

        ' Both branches pass the same title, query and format array, so a change to the query's
        ' columns must be mirrored in both arrays.
        If _isEmbedded Then

            AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276250072), msg, _
                New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276680976), StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276211685), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276827962)}, _
                String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

        Else
            _listLoader.Fill(StringResources.GetCachedString(1276250072), msg, _
                New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276680976), StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276211685), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276827962)}, _
                True, True, Nothing)

        End If

        Exit Sub

erro_:

        Dim ex As Exception = Err.GetException()
        NORRARA.Geral.ExibeErros(ex, String.Empty)

    End Sub

    ''' <summary>
    ''' Follows the same flow as PrintDetailReport with its own query, title and a six-entry format
    ''' list. Its search clause takes the form used by PrintMonthlyComparison.
    ''' </summary>
    Private Sub PrintSummaryReport2()

        On Error GoTo erro_

        Dim wnm As String
        Dim msg As String

        wnm = If(Val(NameTextBox.Text) <> 0, StringResources.GetCachedString(1276239388) & Val(NameTextBox.Text), String.Empty) & _
              If(Val(FilterTextBox.Text) <> 0, StringResources.GetCachedString(1276239438) & Val(FilterTextBox.Text), String.Empty) & _
              If(FilterComboBox.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276239803) & Val(FilterComboBox.Text)) & _
              BuildFilterClause(True) & _
              StringResources.GetCachedString(1276239844) & AppSession.GetDatabase().CDataDB(CStr(EndDatePicker.Value), True) & _
              StringResources.GetCachedString(1276239830) & AppSession.GetDatabase().CDataDB(CStr(StartDatePicker.Value), True) & _
              If(SearchTextBox.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276239616) & SearchTextBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276189780))

        wnm = wnm & BuildColumnList()

        wnm = AppSession.GetDatabase().MontaCriteriosSql(wnm, True)

        ''Filtro
        Dim critFiltro As String

        critFiltro = FormStateHelpers.JoinCheckedItemNames(FilterListView, False, String.Empty)

        critFiltro = StringResources.GetCachedString(1277045744) & If(critFiltro = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & critFiltro

        ' As in the detail report, wnm is placed in two query parts around a fixed joining string.
        msg = StringResources.GetCachedString(1276249878) & wnm & StringResources.GetCachedString(1276249154)
        msg += StringResources.GetCachedString(1276776033)
        msg = msg & StringResources.GetCachedString(1276249492) & wnm
        msg = msg & StringResources.GetCachedString(1276644595) & critFiltro

        If _isEmbedded Then

            AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276248746), msg, _
                New String() {StringResources.GetCachedString(1276644140), New String("@"c, 20) & StringResources.GetCachedString(1276641638), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276827962)}, _
                String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

        Else
            _listLoader.Fill(StringResources.GetCachedString(1276248746), msg, _
                New String() {StringResources.GetCachedString(1276644140), New String("@"c, 20) & StringResources.GetCachedString(1276641638), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276827962)}, _
                True, True, Nothing)

        End If

        Exit Sub

erro_:

        Dim ex As Exception = Err.GetException()
        NORRARA.Geral.ExibeErros(ex, String.Empty)

    End Sub

    ''' <summary>
    ''' Follows the same flow as PrintDetailReport and uses its form of search clause, with its own
    ''' query text, title and a six-entry format list.
    ''' </summary>
    Private Sub PrintTotalsReport()

        On Error GoTo erro_

        Dim wnm As String
        Dim msg As String

        wnm = If(Val(NameTextBox.Text) <> 0, StringResources.GetCachedString(1276239388) & Val(NameTextBox.Text), String.Empty) & _
              If(Val(FilterTextBox.Text) <> 0, StringResources.GetCachedString(1276239438) & Val(FilterTextBox.Text), String.Empty) & _
              If(FilterComboBox.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276239803) & Val(FilterComboBox.Text)) & _
              BuildFilterClause(True) & _
              StringResources.GetCachedString(1276239844) & AppSession.GetDatabase().CDataDB(CStr(EndDatePicker.Value), True) & _
              StringResources.GetCachedString(1276239830) & AppSession.GetDatabase().CDataDB(CStr(StartDatePicker.Value), True) & _
              StringResources.GetCachedString(1276241700) & _
              If(SearchTextBox.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276241693) & SearchTextBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276885380))

        wnm = wnm & BuildColumnList()

        wnm = AppSession.GetDatabase().MontaCriteriosSql(wnm, True)

        ''Filtro
        Dim critFiltro As String

        critFiltro = FormStateHelpers.JoinCheckedItemNames(FilterListView, False, String.Empty)

        critFiltro = StringResources.GetCachedString(1277045744) & If(critFiltro = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & critFiltro

        ' Query parts are laid out as in the other list reports: wnm twice, then the checked-item
        ' criteria.
        msg = StringResources.GetCachedString(1276248734) & wnm & StringResources.GetCachedString(1276248901)
        msg += StringResources.GetCachedString(1276776033)
        msg = msg & StringResources.GetCachedString(1276248201) & wnm
        msg = msg & StringResources.GetCachedString(1276644595) & critFiltro

        If _isEmbedded Then

            AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276248528), msg, _
                New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276680976), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276827962)}, _
                String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

        Else
            _listLoader.Fill(StringResources.GetCachedString(1276248528), msg, _
                New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276680976), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276827962)}, _
                True, True, Nothing)

        End If

        Exit Sub

erro_:

        Dim ex As Exception = Err.GetException()
        NORRARA.Geral.ExibeErros(ex, String.Empty)

    End Sub

    ''' <summary>
    ''' Uses the same filter flow, but the query repeats a 36-item list, anos, in three parts joined
    ''' by fixed strings, and the format list has thirteen entries.
    ''' </summary>
    Private Sub PrintMatrixReport()

        On Error GoTo erro_

        Dim wnm As String
        Dim msg As String

        wnm = If(Val(NameTextBox.Text) <> 0, StringResources.GetCachedString(1276239388) & Val(NameTextBox.Text), String.Empty) & _
              If(Val(FilterTextBox.Text) <> 0, StringResources.GetCachedString(1276239438) & Val(FilterTextBox.Text), String.Empty) & _
              If(FilterComboBox.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276239803) & Val(FilterComboBox.Text)) & _
              BuildFilterClause(True) & _
              StringResources.GetCachedString(1276239844) & AppSession.GetDatabase().CDataDB(CStr(EndDatePicker.Value), True) & _
              StringResources.GetCachedString(1276239830) & AppSession.GetDatabase().CDataDB(CStr(StartDatePicker.Value), True) & _
              If(SearchTextBox.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276239616) & SearchTextBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276189780))

        wnm = wnm & BuildColumnList()

        wnm = AppSession.GetDatabase().MontaCriteriosSql(wnm, True)

        ''Filtro
        Dim critFiltro, anos As String
        Dim i As Integer

        critFiltro = FormStateHelpers.JoinCheckedItemNames(FilterListView, False, String.Empty)

        ' Unlike the other list reports, this one puts a different fixed string before the checked
        ' items.
        critFiltro = StringResources.GetCachedString(1276182296) & If(critFiltro = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & critFiltro

        anos = String.Empty
        ' Builds 36 numbered items with a separator between them and none before the first. For i
        ' = 1 and 2 this gives the fixed piece followed by 1, the separator, then the fixed piece
        ' followed by 2.
        For i = 1 To 36
            anos = anos & If(anos = String.Empty, String.Empty, StringResources.GetCachedString(1276919283)) & StringResources.GetCachedString(1276239089) & i
        Next

        ' anos is wrapped in fixed strings once here and then reused in all three query parts
        ' below.
        anos = StringResources.GetCachedString(1276645193) & anos & StringResources.GetCachedString(1276644587)

        msg = StringResources.GetCachedString(1276248321) & anos & StringResources.GetCachedString(1276251903) & wnm
        msg += StringResources.GetCachedString(1276776033)
        msg = msg & StringResources.GetCachedString(1276251904) & anos & StringResources.GetCachedString(1276251277) & wnm & StringResources.GetCachedString(1276251427)
        msg += StringResources.GetCachedString(1276776033)
        msg = msg & StringResources.GetCachedString(1276251477) & anos & StringResources.GetCachedString(1276250827) & wnm
        msg = msg & StringResources.GetCachedString(1276644595) & critFiltro

        If _isEmbedded Then

            ' The same thirteen formats are passed in both branches and must be kept aligned with
            ' each other.
            AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276250890), msg, _
                New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276829225), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721)}, _
                String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

        Else

            _listLoader.Fill(StringResources.GetCachedString(1276250890), msg, _
                New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276829225), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721)}, _
                True, True, Nothing)

        End If

        Exit Sub

erro_:

        Dim ex As Exception = Err.GetException()
        NORRARA.Geral.ExibeErros(ex, String.Empty)

    End Sub

    ''' <summary>
    ''' Each time the handler fires, reads one field from a fixed table using a condition built from
    ''' SearchTextBox (with single quotes doubled) and writes the result into CodeTextBox.
    ''' </summary>
    Private Sub LookupDescriptionOnChange(ByVal sender As Object, ByVal e As EventArgs)

        CodeTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SearchTextBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), False)

    End Sub

    ''' <summary>
    ''' Opens the lookup dialog with SearchTextBox as its target box and FieldSlot.None as the slot.
    ''' </summary>
    Private Sub PickTextBoxValue(ByVal sender As Object, ByVal e As EventArgs)

        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), SearchTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)

    End Sub

    ''' <summary>
    ''' Shows or activates the product form. Only when that call returns True is the SearchTextBox
    ''' text copied into the form's PhoneBox.
    ''' </summary>
    Public Sub OnLinkLabelClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then

            AppHost.AppSession.ProductForm.PhoneBox.Text = SearchTextBox.Text

        End If

    End Sub

End Class
