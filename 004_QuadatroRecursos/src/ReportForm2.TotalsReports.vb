' Builds and launches the PontoPedido family of stock reorder-point reports from the form's filter
' controls. Each report routine joins the same filter fragments (filter, text, code, supplier,
' group, date range, numeric and checked-item criteria) into one criteria string. That string goes
' through MontaCriteriosSql and is appended to a query on vw_PontoPedidoAtualEstoque or to a
' cached SQL prefix. The finished query, a report name and a column list then go to
' PrintPreviewForm.ConfigureSource when _hasSearched is set, or to _criteria.Fill otherwise.
' RunTotalsReport reads the rows itself first to compute two bounds, and RunWithProgress passes
' ApplyRoundedValues as a per-record callback.
Imports NORRARA

Partial Public NotInheritable Class ReportForm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sends the reorder-point report with an optional totalizer phrase appended after the ordering
    ''' clause.
    ''' </summary>
    Private Sub RunReport()

        ' Any runtime error jumps to TratarErro, so nothing reaches the preview or _criteria once
        ' a step fails.
        On Error GoTo TratarErro

        Dim totalsText As String = String.Empty
        If ReportCombo.Text <> "Todos" Then
            If Val(ReportCombo.Text) = 3 Then
                totalsText = "'Maior que'"
            ElseIf Val(ReportCombo.Text) = 4 Then
                totalsText = "'Menor que'"
            Else
                totalsText = "Soma >= " & Val(ReportCombo.Text)
            End If
            totalsText = " e deixa os totalizadores " & totalsText
        End If

        Dim criteria As String = BuildFilterClause() & BuildTextFilter() & BuildCodeFilter() &
            If(CaseSensitiveCheckBox.Checked, StringResources.GetCachedString(1275657542), String.Empty) &
            If(SupplierCombo.Text <> "Todos", "Forn_Cod = " & Val(SupplierCombo.Text), String.Empty) &
            If(SortCombo.Text <> "Todos", "GPM_Cod LIKE '" & Val(SortCombo.Text), String.Empty) &
            If(Not ExactMatchCheckBox.Checked, String.Empty, "Produto_Pta = '" & AppSession.GetDatabase().CDataDB(StartDatePicker.Value, True) &
                "' AND GfpPta_Pta = '" & AppSession.GetDatabase().CDataDB(EndDatePicker.Value, True)) &
            BuildNumericFilter() & GetCheckedItemsCriteria() & "'"

        ' The grouping phrase is added only when DocumentCheckBox is checked, after the closing
        ' quote of the main criteria.
        criteria &= If(DocumentCheckBox.Checked, " Agrupado por Fornecedor'", String.Empty)

        ' MontaCriteriosSql turns the raw fragment string into the clause that is placed right
        ' after the view name below.
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        ' Names of the checked ResultsList entries are joined here and placed at the very end of
        ' the SQL, after a cached fragment.
        Dim checkedNames As String = FormStateHelpers.JoinCheckedItemNames(ResultsList, True, String.Empty)

        Dim sql As String = "select * from vw_PontoPedidoAtualEstoque " & criteria &
        " order by Forn_Fantasia, Forn_NomeRazao, Produto_Nome" & totalsText & StringResources.GetCachedString(1276644595) & checkedNames

        ' _hasSearched picks the destination. Both branches receive the same report file, SQL and
        ' column list and differ only in the trailing options.
        If _hasSearched Then
            ' Column list: supplier name, a 40-character '@' placeholder aliased Ptno_Nome,
            ' product code, group, three padded unit columns and one cached column.
            My.Forms.PrintPreviewForm.ConfigureSource("PontoPedido.rpt", sql, New String() {
                        "Forn_Fantasia",
                        New String("@"c, 40) & " AS [Ptno_Nome]",
                        "Produto_Cod",
                        "Gpm_NomeRazaoSg",
                        StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedUnitText(False, True),
                        StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedUnitText(False, True),
                        StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedUnitText(False, True),
                        StringResources.GetCachedString(1276827962)
                        }, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            _criteria.Fill("PontoPedido.rpt", sql, New String() {
                        "Forn_Fantasia",
                        New String("@"c, 40) & " AS [Ptno_Nome]",
                        "Produto_Cod",
                        "Gpm_NomeRazaoSg",
                        StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedUnitText(False, True),
                        StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedUnitText(False, True),
                        StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedUnitText(False, True),
                        StringResources.GetCachedString(1276827962)
                        }, True, True, Nothing)
        End If

        ' Exit Sub keeps the normal path from running the error handler below.
        Exit Sub
TratarErro:
        ' Err.GetException turns the On Error state into an Exception object for ExibeErros.
        Dim reportError As Exception = Err.GetException()
        Geral.ExibeErros(reportError, String.Empty)
    End Sub

    ''' <summary>
    ''' Opens or activates PageEntryForm with a supplier prompt. Only when that call returns True is
    ''' the numeric value of OptionsList.Text copied into its CodeBox, with non-numeric text
    ''' becoming 0.
    ''' </summary>
    Public Sub PickValueLinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        Dim found As Boolean
        found = FormStateHelpers.ShowOrActivateForm(My.Forms.PageEntryForm, False, False, True, True, "Informe o Fornecedor", 0, Nothing)
        If found Then
            My.Forms.PageEntryForm.CodeBox.Text = Val(OptionsList.Text)
        End If
    End Sub

    ''' <summary>
    ''' Sets the tooltip of DateFilterTextBox to whatever TBLerCampoTabela returns for
    ''' EGF1_Movs/Avulsa. The third argument embeds the box's current text, so the call repeats on
    ''' each event this handler is wired to.
    ''' </summary>
    Private Sub SetTooltipText(sender As Object, e As EventArgs)
        HelpTooltip.SetToolTip(DateFilterTextBox, AppSession.GetDatabase().TBLerCampoTabela("EGF1_Movs", "Avulsa",
        "EGF-1 - Movimentações Manuais de Estoque do Produto '" & DateFilterTextBox.Text & "'", False))
    End Sub

    ''' <summary>
    ''' Runs two passes: first it reads every filtered row to build two running totals, then it
    ''' reissues the query bounded by those totals and sends it to the report.
    ''' </summary>
    Private Sub RunTotalsReport()
        On Error GoTo TratarErro

        Dim records As NORRARA.Dados.Recordset = Nothing
        Dim sql As String
        Dim criteria As String
        Dim comparison As String = String.Empty
        If ReportCombo.Text <> "Todos" Then
            If Val(ReportCombo.Text) = 0 Then
                comparison = "'Maior que'"
            ElseIf Val(ReportCombo.Text) = 1 Then
                comparison = "'Menor que'"
            End If
        End If

        ' Same criteria as RunReport except that the case-sensitivity fragment is never included.
        criteria = BuildFilterClause() & BuildTextFilter() & BuildCodeFilter() &
              If(SupplierCombo.Text <> "Todos", "Forn_Cod = " & Val(SupplierCombo.Text), String.Empty) &
              If(SortCombo.Text <> "Todos", "GPM_Cod LIKE '" & Val(SortCombo.Text), String.Empty) &
              If(Not ExactMatchCheckBox.Checked, String.Empty, "Produto_Pta = '" & AppSession.GetDatabase().CDataDB(StartDatePicker.Value, True) & "' AND GfpPta_Pta = '" &
                  AppSession.GetDatabase().CDataDB(EndDatePicker.Value, True)) &
                  BuildNumericFilter() & GetCheckedItemsCriteria() & "'"

        criteria &= If(DocumentCheckBox.Checked, " Agrupado por Fornecedor'", String.Empty)

        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        ' Here the join is called with False. The cached prefix is always added, and the cached
        ' separator only when some name was checked.
        Dim checkedNames As String = FormStateHelpers.JoinCheckedItemNames(ResultsList, False, String.Empty)
        checkedNames = StringResources.GetCachedString(1277063655) & If(checkedNames = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & checkedNames
        sql = "select * from vw_PontoPedidoAtualEstoque" & criteria & " order by Forn_Fantasia, Forn_NomeRazao, Produto_Nome" &
            If(comparison = String.Empty, String.Empty, " e deixa os totalizadores " & comparison)

        ' Both accumulators start at 0 and stay there when the first query returns no rows.
        Dim totalSingle As Double = 0
        Dim totalDouble As Double = 0
        ' The loop runs only when TBExecutaSql reports a positive count. Otherwise both bounds
        ' below become "<= 0".
        If AppSession.GetDatabase().TBExecutaSql(sql, records, String.Empty, True, String.Empty, False) > 0 Then
            While Not records.EOF
                ' A negative Produto_Qtd is clamped to 0, and then Math.Max raises the row's share
                ' to at least 4. For example, -3 adds 4 and 10 adds 10.
                totalSingle += Math.Max(If(Numeros.ValEx(records.Value("Produto_Qtd")) < 0, 0, Numeros.ValEx(records.Value("Produto_Qtd"))), 4)
                ' Adds Produto_Qtd times Pontoe_Qtd, or 0 when Produto_Qtd is negative, with a
                ' floor of 2 per row. For example, quantities 3 and 5 add 15, while a quantity of
                ' -1 adds 2.
                totalDouble += Math.Max(If(Numeros.ValEx(records.Value("Produto_Qtd")) < 0, 0, Numeros.ValEx(records.Value("Produto_Qtd")) * Numeros.ValEx(records.Value("Pontoe_Qtd"))), 2)
                records.MoveNext()
            End While
        End If

        ' Drops the first recordset before the second query is built.
        records = Nothing
        ' The second query keeps the same criteria and comparison phrase, but a cached fragment
        ' replaces the ORDER BY, which moves after the new bounds.
        sql = "select * from vw_PontoPedidoAtualEstoque" & criteria & StringResources.GetCachedString(1275659278) &
            If(comparison = String.Empty, String.Empty, " e deixa os totalizadores " & comparison)
        ' ValExStr formats the totals as SQL numbers. For example, three rows each adding 4 give
        ' totalSingle = 12, and the first bound becomes "<= 12".
        sql = sql & " AND Floor(Produto_Qtd) + Floor(Pontoe_Qtd) <= " & Numeros.ValExStr(totalSingle, True) &
        " AND Floor(Produto_Qtd) + Floor(Pontoe_Qtd) * 2 <= " & Numeros.ValExStr(totalDouble, True) &
        " order by Forn_Fantasia, Forn_NomeRazao, Produto_Nome"

        ' The cached fragment and the prefixed checked names from the join above close the
        ' statement.
        sql = sql & StringResources.GetCachedString(1276644595) & checkedNames

        If _hasSearched Then
            ' This column list starts with a "Qtd_EGF1=1" entry, uses a 32-character placeholder,
            ' and ends with quantity and delimiter columns.
            My.Forms.PrintPreviewForm.ConfigureSource("PontoPedido.rpt", sql, New String() {"Qtd_EGF1=1",
                        "Forn_Fantasia",
                        New String("@"c, 32) & " AS [Ptno_Nome]",
                        "Produto_Cod",
                        "Gpm_NomeRazaoSg",
                        StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True),
                        StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True),
                        StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedUnitText(True, True),
                        StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedQuantityText(True, True),
                        StringResources.GetCachedString(1276834650) & ReportHelper.BuildDelimiterText(True)
                        }, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            _criteria.Fill("PontoPedido.rpt", sql, New String() {"Qtd_EGF1=1",
                        "Forn_Fantasia",
                        New String("@"c, 32) & " AS [Ptno_Nome]",
                        "Produto_Cod",
                        "Gpm_NomeRazaoSg",
                        StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True),
                        StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True),
                        StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedUnitText(True, True),
                        StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedQuantityText(True, True),
                        StringResources.GetCachedString(1276834650) & ReportHelper.BuildDelimiterText(True)
                        }, True, True, Nothing)
        End If

        Exit Sub
TratarErro:
        Dim reportError As Exception = Err.GetException()
        Geral.ExibeErros(reportError, String.Empty)
    End Sub

    ''' <summary>
    ''' Sends the detail variant of the reorder-point report. When limitToDate is True, both the SQL
    ''' and the report name are narrowed to the reference date.
    ''' </summary>
    Private Sub RunDetailReport(limitToDate As Boolean)

        ' dateText, built from the reference date, feeds both the optional grouping phrase and the
        ' SQL itself.
        Dim dateText As String = "Data Inicial" & AppSession.GetDatabase().CDataDB(ReferenceDatePicker.Value, True)

        Dim criteria As String = BuildFilterClause() & BuildTextFilter() & BuildCodeFilter() &
        If(SupplierCombo.Text <> "Todos", "Forn_Cod = " & Val(SupplierCombo.Text), String.Empty) &
        If(SortCombo.Text <> "Todos", "GPM_Cod LIKE '" & Val(SortCombo.Text), String.Empty) &
              If(Not ExactMatchCheckBox.Checked, String.Empty, "Produto_Pta = '" & AppSession.GetDatabase().CDataDB(StartDatePicker.Value, True) & "' AND GfpPta_Pta = '" &
                  AppSession.GetDatabase().CDataDB(EndDatePicker.Value, True)) &
                  BuildNumericFilter() & GetCheckedItemsCriteria() & "'"

        ' When DocumentCheckBox is checked, dateText is wrapped between two cached fragments
        ' instead of using RunReport's fixed grouping phrase.
        criteria &= If(DocumentCheckBox.Checked, StringResources.GetCachedString(1275658999) & dateText & StringResources.GetCachedString(1276644587), String.Empty)

        ' With limitToDate, a condition excluding rows whose Produto_PontoPedido exceeds the
        ' reference date value is appended before MontaCriteriosSql runs, so it becomes part of
        ' the same clause.
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria & If(limitToDate, "and not Produto_PontoPedido > " & AppSession.GetDatabase().CDataDB(ReferenceDatePicker.Value, True), String.Empty), True)

        Dim checkedNames As String
        Dim joinedNames As String = FormStateHelpers.JoinCheckedItemNames(ResultsList, True, String.Empty)
        checkedNames = joinedNames

        ' The statement comes from a cached prefix, dateText and a cached fragment, followed by
        ' the criteria.
        Dim sql As String = StringResources.GetCachedString(1275659255) & dateText & StringResources.GetCachedString(1275658429) & criteria &
            StringResources.GetCachedString(1276644595) & checkedNames

        If _hasSearched Then
            ' The report name is a cached base plus a cached suffix when limitToDate is True. The
            ' subtitle carries the reference date formatted with a cached pattern.
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275658244) & If(limitToDate, StringResources.GetCachedString(1275658310), String.Empty), sql, New String() {
                        "Forn_Fantasia",
                        New String("@"c, 40) & " AS [Ptno_Nome]",
                        "Produto_Cod",
                        StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True),
                        StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedQuantityText(True, True)
                        }, StringResources.GetCachedString(1275658661) & Formatacao.Format(ReferenceDatePicker.Value, StringResources.GetCachedString(1276643175), False),
                        -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            _criteria.Fill(StringResources.GetCachedString(1275658244) & If(limitToDate, StringResources.GetCachedString(1275658310), String.Empty), sql, New String() {
                        "Forn_Fantasia",
                        New String("@"c, 40) & " AS [Ptno_Nome]",
                        "Produto_Cod",
                        StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True),
                        StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedQuantityText(True, True)
                        }, True, True, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Follows RunDetailReport step for step. It differs only in the cached SQL fragment placed
    ''' after dateText and in the cached base report name.
    ''' </summary>
    Private Sub RunSummaryReport(limitToDate As Boolean)

        Dim dateText As String = "Data Inicial" & AppSession.GetDatabase().CDataDB(ReferenceDatePicker.Value, True)

        Dim criteria As String = BuildFilterClause() & BuildTextFilter() & BuildCodeFilter() &
        If(SupplierCombo.Text <> "Todos", "Forn_Cod = " & Val(SupplierCombo.Text), String.Empty) &
        If(SortCombo.Text <> "Todos", "GPM_Cod LIKE '" & Val(SortCombo.Text), String.Empty) &
              If(Not ExactMatchCheckBox.Checked, String.Empty, "Produto_Pta = '" & AppSession.GetDatabase().CDataDB(StartDatePicker.Value, True) & "' AND GfpPta_Pta = '" &
                  AppSession.GetDatabase().CDataDB(EndDatePicker.Value, True)) &
                  BuildNumericFilter() & GetCheckedItemsCriteria() & "'"

        criteria &= If(DocumentCheckBox.Checked, StringResources.GetCachedString(1275658999) & dateText & StringResources.GetCachedString(1276644587), String.Empty)

        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria & If(limitToDate, "and not Produto_PontoPedido > " & AppSession.GetDatabase().CDataDB(ReferenceDatePicker.Value, True), String.Empty), True)

        Dim checkedNames As String
        Dim joinedNames As String = FormStateHelpers.JoinCheckedItemNames(ResultsList, True, String.Empty)
        checkedNames = joinedNames

        ' This cached fragment after dateText is the part that sets this SQL apart from the detail
        ' report's.
        Dim sql As String = StringResources.GetCachedString(1275659255) & dateText & StringResources.GetCachedString(1275658683) & criteria &
            StringResources.GetCachedString(1276644595) & checkedNames

        If _hasSearched Then
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275658496) & If(limitToDate, StringResources.GetCachedString(1275658310), String.Empty), sql, New String() {
                        "Forn_Fantasia",
                        New String("@"c, 40) & " AS [Ptno_Nome]",
                        "Produto_Cod",
                        StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True),
                        StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedQuantityText(True, True)
                        }, StringResources.GetCachedString(1275658661) & Formatacao.Format(ReferenceDatePicker.Value, StringResources.GetCachedString(1276643175), False),
                        -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            _criteria.Fill(StringResources.GetCachedString(1275658496) & If(limitToDate, StringResources.GetCachedString(1275658310), String.Empty), sql, New String() {
                        "Forn_Fantasia",
                        New String("@"c, 40) & " AS [Ptno_Nome]",
                        "Produto_Cod",
                        StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True),
                        StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedQuantityText(True, True)
                        }, True, True, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Builds a reorder-point query with no date limit and gives the report ApplyRoundedValues as a
    ''' callback, which recomputes point values on the fetched recordset before display.
    ''' </summary>
    Private Sub RunWithProgress()

        Dim dateText As String = "Data Inicial" & AppSession.GetDatabase().CDataDB(ReferenceDatePicker.Value, True)

        Dim criteria As String = BuildFilterClause() & BuildTextFilter() & BuildCodeFilter() &
        If(SupplierCombo.Text <> "Todos", "Forn_Cod = " & Val(SupplierCombo.Text), String.Empty) &
        If(SortCombo.Text <> "Todos", "GPM_Cod LIKE '" & Val(SortCombo.Text), String.Empty) &
              If(Not ExactMatchCheckBox.Checked, String.Empty, "Produto_Pta = '" & AppSession.GetDatabase().CDataDB(StartDatePicker.Value, True) & "' AND GfpPta_Pta = '" &
                  AppSession.GetDatabase().CDataDB(EndDatePicker.Value, True)) &
                  BuildNumericFilter() & GetCheckedItemsCriteria() & "'"

        criteria &= If(DocumentCheckBox.Checked, StringResources.GetCachedString(1275658999) & dateText & StringResources.GetCachedString(1276644587), String.Empty)

        ' There is no limitToDate option here, so the criteria never exclude rows by reference
        ' date.
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        Dim joinedNames As String = FormStateHelpers.JoinCheckedItemNames(ResultsList, True, String.Empty)
        Dim checkedNames As String = joinedNames

        Dim sql As String = StringResources.GetCachedString(1275658563) & dateText & StringResources.GetCachedString(1275661835) & criteria &
            StringResources.GetCachedString(1276644595) & checkedNames
        Dim title As String = StringResources.GetCachedString(1275662331)
        ' One column array is shared by both destinations, so edit it here for preview and fill
        ' alike.
        Dim columns As String() = New String() {
                        "Forn_Fantasia",
                        New String("@"c, 40) & " AS [Ptno_Nome]",
                        "Produto_Cod",
                        StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True),
                        StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True),
                        StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True),
                        StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True)
                        }

        If _hasSearched Then
            ' The subtitle uses CDataBrasil with a cached pattern followed by a cached suffix. The
            ' callback is passed as the eleventh argument.
            My.Forms.PrintPreviewForm.ConfigureSource(title, sql, columns,
                StringResources.GetCachedString(1275658661) & Formatacao.CDataBrasil(ReferenceDatePicker.Value, False, StringResources.GetCachedString(1276649005)) & StringResources.GetCachedString(1275662118),
                -1, False, False, True, 0, -1, AddressOf ApplyRoundedValues, String.Empty, String.Empty)
        Else
            _criteria.Fill(title, sql, columns, True, True, AddressOf ApplyRoundedValues)
        End If

    End Sub

    ''' <summary>
    ''' Callback that receives the report's recordset as sender and, for each row, recomputes three
    ''' point columns from the product details loaded at the reference date.
    ''' </summary>
    Private Sub ApplyRoundedValues(sender As Object, e As EventArgs)

        Dim records As NORRARA.Dados.Recordset
        ' The assignment needs sender to be a Recordset, and the callers above pass this method
        ' only where that recordset is supplied.
        records = sender
        Dim progress As New NORRARA.Visual.PopUpProgress(Me)
        Dim item As BillingItem
        ' The progress window is sized to RecordCount and advanced once per row in the loop.
        progress.Show(records.RecordCount, "Atualizando Pontos", String.Empty, True, True)

        ' Rewinding first makes sure every row is processed, whatever position the cursor was left
        ' at.
        records.MoveFirst()
        Do While Not records.EOF
            ' A new BillingItem for each row keeps values from one product out of the next.
            item = New BillingItem()
            If AccountingRules.LoadProductDetails(item, records.ValueStr("Produto_PontoControleData"), ReferenceDatePicker.Value, True, String.Empty) Then
                ' Values are rounded to 4 decimals, so 12.345678 is stored as 12.3457.
                records.SetValue("Produto_PontoEstoque", Math.Round(item.SumSecondary(), 4))
                records.SetValue("Produto_PontoPedido", Math.Round(item.SumPrimary(), 4))
                records.SetValue("Produto_PontoPedidoMax", Math.Round(item.BaseValue, 4))
            Else
                ' When loading fails, all four columns, including the control-data column itself,
                ' are set to 0.
                records.SetValue("Produto_PontoControleData", 0)
                records.SetValue("Produto_PontoEstoque", 0)
                records.SetValue("Produto_PontoPedido", 0)
                records.SetValue("Produto_PontoPedidoMax", 0)
            End If
            progress.Update(-1, String.Empty, False)
            records.MoveNext()
        Loop
        progress.Hide(True)
        progress = Nothing
        ' Rewinds again so whatever reads the recordset next starts at the first row.
        records.MoveFirst()
    End Sub
End Class
