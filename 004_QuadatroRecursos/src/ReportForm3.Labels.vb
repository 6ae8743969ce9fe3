' Builds a multi-page text report from the form's filter controls and sends it to the shared print
' preview form. Each method assembles a criteria string from the controls. Unless a minimum value
' is entered, it lets the user pick rows in a frmSelecionar dialog. It then runs a header query
' (rs) and a detail query (ns), and renders each header row with its matching detail rows through
' ReportHelper.PrintRecordsetAsText. The rendered blocks are packed into pages that fit
' ReportHelper.CalculateAvailableLines(0). PrintLabelsFiltered repeats PrintLabels with an extra
' due-month clause, different ns fragments and one more column-format entry.
Partial Public NotInheritable Class ReportForm3
    Inherits Form

    ''' <summary>
    ''' Everything runs inside one Try. Any failure, including the explicit throw when _isLoaded is
    ''' false, hides the progress overlay and is reported through ExibeErros instead of propagating.
    ''' Cancelling the selection dialog leaves early, before any query or preview page.
    ''' </summary>
    Private Sub PrintLabels()
        Try
            ' Each fragment is added only when its control holds a value. Val returns 0 for
            ' non-numeric text, so "abc" in MinValueTextBox adds nothing, while "12abc" adds 12.
            ' Single quotes in the remarks and reference text are doubled so the text stays inside
            ' its quoted literal, and the remarks text is wrapped in CarLike on both sides.
            Dim criteria As String = String.Concat(If(RemarksTextBox.Text <> String.Empty, StringResources.GetCachedString(1276560575) & AppSession.GetDatabase().CarLike & Replace(RemarksTextBox.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty), If(Val(MinValueTextBox.Text) <> 0, StringResources.GetCachedString(1276560619) & Val(MinValueTextBox.Text), String.Empty), BuildCheckedItemsText(), If(Val(SupplierTextBox.Text) <> 0, StringResources.GetCachedString(1276560588) & Val(SupplierTextBox.Text), String.Empty), If(Trim(ReferenceTextBox.Text) <> String.Empty, StringResources.GetCachedString(1276560434) & Replace(Trim(ReferenceTextBox.Text), "'", "''") & StringResources.GetCachedString(1276645316), String.Empty), If(Val(MaxValueTextBox.Text) <> 0, StringResources.GetCachedString(1276560404) & Val(MaxValueTextBox.Text), String.Empty), BuildPeriodCriteria(), Me.BuildComboFilter(StringResources.GetCachedString(1276708845)))

            ' When ActiveCheckBox is checked, this appends a clause built from the literal 1 and
            ' both issue dates converted by CDataDB, with the end date before the start date.
            criteria &= If(Not ActiveCheckBox.Checked, String.Empty, StringResources.GetCachedString(1276562881) & 1 & StringResources.GetCachedString(1276545843) & AppSession.GetDatabase().CDataDB(IssueEndDatePicker.Value, True) & StringResources.GetCachedString(1276545992) & AppSession.GetDatabase().CDataDB(IssueStartDatePicker.Value, True) & StringResources.GetCachedString(1276644587))

            criteria &= BuildKindCriteria() & BuildNameFilterSql(True)

            ' Text equal to the resource string adds no status clause. Values 3 and 5 map to fixed
            ' fragments, and any other text is appended as its Val number. For example, "7 - x"
            ' appends 7 and non-numeric text appends 0.
            If StatusComboBox.Text <> StringResources.GetCachedString(1276644933) Then
                If Val(StatusComboBox.Text) = 3 Then
                    criteria &= StringResources.GetCachedString(1276560001)
                ElseIf Val(StatusComboBox.Text) = 5 Then
                    criteria &= StringResources.GetCachedString(1276559923)
                Else
                    criteria &= StringResources.GetCachedString(1276559977) & Val(StatusComboBox.Text)
                End If
            End If

            ' MontaCriteriosSql runs once on the assembled fragments. The result is reused in the
            ' dialog query and in ns and rs, and the dialog query passes it through
            ' MontaCriteriosSql a second time.
            criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

            Dim eR As NORRARA.Dados.Recordset

            Dim sel As NORRARA.Visual.Telas.frmSelecionar, mrk, lst, ns, rs As String, i As Integer

            ' This is read before the dialog and appended at the very end of ns, after a separator
            ' only when it is non-empty.
            lst = FormStateHelpers.JoinCheckedItemNames(ResultListView, False, String.Empty)

            ' The picking dialog appears only when MinValueTextBox holds zero or non-numeric text.
            ' With a non-zero minimum, that value already filtered criteria above and the reports
            ' cover every matching row.
            If Val(MinValueTextBox.Text) = 0 Then
                mrk = String.Empty
                sel = New NORRARA.Visual.Telas.frmSelecionar()
                sel.Initialize()
                sel.Hide()

                Dim db As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
                ' The dialog lists rows from criteria as it stands now, before any picked keys are
                ' added. The database object read just above is handed to the dialog and then
                ' stored back through SetDatabase.
                sel.PassarSQL(db, StringResources.GetCachedString(1276584448) _
                            & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276565155), EnderecoService.TipoEntidade.ListarVeiculos, EnderecoService.TipoRegistro.Placa) _
                            & StringResources.GetCachedString(1276645201) & AppSession.GetDatabase().MontaCriteriosSql(criteria, True) _
                            & StringResources.GetCachedString(1276573914), False)
                AppSession.SetDatabase(db)

                sel.ConfiguraForm(StringResources.GetCachedString(1276573712), StringResources.GetCachedString(1276573807), False, True)

                sel.ShowDialog(Me)

                ' On cancel the dialog is disposed and the method exits. No query runs, the
                ' overlay is never shown and the preview gets no pages.
                If Not sel.Ok Then
                    sel.Dispose()
                    sel = Nothing
                    Exit Sub
                End If

                ' This collects column 1 of each marked row as a Val number, with the separator
                ' placed only between items. For example, marked rows holding 12 and 40 give "12",
                ' then "12" + separator + "40".
                For i = 0 To sel.TotalLinhas - 1
                    If sel.LinhaMarcada(i) Then
                        mrk &= If(mrk = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) _
                                    & Val(sel.DadosSelecao(i, 1))
                    End If
                Next

                ' If nothing was marked, criteria is left unchanged, so the reports cover every
                ' row the filters match rather than none.
                If mrk <> String.Empty Then
                    mrk = StringResources.GetCachedString(1276574105) & mrk & StringResources.GetCachedString(1276574151)

                    criteria &= mrk

                End If

                sel.Dispose()
                sel = Nothing
            End If

            ' ns is built from criteria after the picked keys are appended, so the dialog choice
            ' restricts both the detail query and the header query rs.
            ns = StringResources.GetCachedString(1276584717) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276565155), EnderecoService.TipoEntidade.ListarVeiculos, EnderecoService.TipoRegistro.Placa) _
                    & StringResources.GetCachedString(1276645201) & criteria

            ' The second part of ns repeats the key string and criteria, so both parts are
            ' filtered by the same rows. It also embeds two CDataDB conversions of the same fixed
            ' date.
            ns &= StringResources.GetCachedString(1276584428) & AppSession.GetDatabase().CDataDB(#1/1/1753#, True) _
                    & StringResources.GetCachedString(1276584264) & AppSession.GetDatabase().CDataDB(#1/1/1753#, True) _
                    & StringResources.GetCachedString(1276584285) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276565155), EnderecoService.TipoEntidade.ListarVeiculos, EnderecoService.TipoRegistro.Placa) _
                    & StringResources.GetCachedString(1276645201) & criteria & StringResources.GetCachedString(1276588019)

            ns &= StringResources.GetCachedString(1276587992) _
                & If(lst <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & lst

            ' Each row of rs becomes one report block. Its key field selects the matching detail
            ' rows from ns inside the loop.
            rs = StringResources.GetCachedString(1276587786) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276565155), EnderecoService.TipoEntidade.ListarVeiculos, EnderecoService.TipoRegistro.Placa) _
                                & StringResources.GetCachedString(1276645201) & criteria & StringResources.GetCachedString(1276587397)

            ' These are parallel lists, and index i in both belongs to the same preview page.
            ' Every add or append below touches both, so their counts stay equal for the AddPage
            ' loop.
            Dim pages As List(Of String) = New List(Of String)
            Dim layouts As List(Of String) = New List(Of String)

            eR = Nothing

            ' Both queries must return at least one row. If either returns none, no block is
            ' rendered and the preview receives zero pages, provided the form is loaded.
            If AppSession.GetDatabase().TBExecutaSql(rs, eR, String.Empty, True, String.Empty, False) > 0 Then

                Dim se As NORRARA.Dados.Recordset = Nothing

                If AppSession.GetDatabase().TBExecutaSql(ns, se, String.Empty, True, String.Empty, True) > 0 Then

                    ' The overlay is sized to the header row count and advanced once per row by
                    ' the Update(-1, ...) call at the end of the loop.
                    AppSession.ProgressOverlay.Show(eR.RecordCount, StringResources.GetCachedString(1276679719), String.Empty, True, True)

                    While Not eR.EOF
                        Dim txt, pes() As String, pre() As String

                        ' The header text has four parts joined by the same separator that is
                        ' later used to join and count lines. The first and last parts are
                        ' upper-cased. An integer field equal to 1 chooses Formata_CPF and any
                        ' other value chooses Formata_CNPJ. Each branch appends the optional extra
                        ' field only when it is non-empty, and the address comes from
                        ' MontaEndereco.
                        txt = UCase(StringResources.GetCachedString(1276334286) & eR.ValueStr(StringResources.GetCachedString(1276893498)) & StringResources.GetCachedString(1276645201) & eR.ValueStr(StringResources.GetCachedString(1276649654))) &
                            StringResources.GetCachedString(1276644135) & If(eR.ValueInteger(StringResources.GetCachedString(1276893463)) = 1, StringResources.GetCachedString(1276680332) & NORRARA.Formatacao.Formata_CPF(eR.ValueStr(StringResources.GetCachedString(1276893536))) & If(eR.ValueStr(StringResources.GetCachedString(1276587506)).Length > 0, StringResources.GetCachedString(1276587464) & eR.ValueStr(StringResources.GetCachedString(1276587506)), String.Empty), StringResources.GetCachedString(1276680426) & NORRARA.Formatacao.Formata_CNPJ(eR.ValueStr(StringResources.GetCachedString(1276893536))) & If(eR.ValueStr(StringResources.GetCachedString(1276587506)).Length > 0, StringResources.GetCachedString(1276587513) & eR.ValueStr(StringResources.GetCachedString(1276587506)), String.Empty)) & StringResources.GetCachedString(1276587483) & eR.ValueStr(StringResources.GetCachedString(1276893327)) &
                            If(eR.ValueStr(StringResources.GetCachedString(1276479000)).Length > 0, StringResources.GetCachedString(1276587304) & eR.ValueStr(StringResources.GetCachedString(1276479000)), String.Empty) & StringResources.GetCachedString(1276644135) &
                            UCase(StringResources.GetCachedString(1276680402) & NORRARA.Enderecos.MontaEndereco(eR.ValueStr(StringResources.GetCachedString(1276651337)), eR.ValueStr(StringResources.GetCachedString(1276650624)), eR.ValueStr(StringResources.GetCachedString(1276650637)), StringResources.GetCachedString(1276647805))) &
                            StringResources.GetCachedString(1276644135) &
                            UCase(StringResources.GetCachedString(1276587327) & eR.ValueStr(StringResources.GetCachedString(1276650679)) & StringResources.GetCachedString(1276647805) & eR.ValueStr(StringResources.GetCachedString(1276651351)) & StringResources.GetCachedString(1276587273) & eR.ValueStr(StringResources.GetCachedString(1276644289)))

                        ' Resetting both arrays before each call stops a row that renders nothing
                        ' from reusing the previous row's output. The Nothing check below depends
                        ' on this.
                        pes = Nothing : pre = Nothing

                        ' Only the subset of the ns recordset whose key field equals this header
                        ' row's key is rendered. The format array is a String array, so the two -1
                        ' entries become "-1" by implicit conversion. The pes and pre arrays are
                        ' examined after the call.
                        ReportHelper.PrintRecordsetAsText(StringResources.GetCachedString(1276587360), ns, New String() {-1, -1, New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276562931), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True) _
                                                                     , StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276149530), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True)}, pes, pre, txt,
                            False, False, 0, Nothing, Nothing, True, se.SubSet(StringResources.GetCachedString(1276893498), eR.ValueInteger(StringResources.GetCachedString(1276893498)), String.Empty), True, String.Empty)

                        ' A new page starts when none exists yet, or when separators on the last
                        ' page plus separators in this block exceed the available lines. For
                        ' example, 50 + 15 = 65 opens a new page if the limit is 60 but is
                        ' appended if it is 70. A block longer than the limit is never split; it
                        ' goes on its own page.
                        If Not pes Is Nothing AndAlso pes.Length > 0 Then
                            Dim add As Boolean = False
                            If pages.Count <= 0 OrElse NORRARA.Texto.CountStr(pages.Item(pages.Count - 1), StringResources.GetCachedString(1276644135), StringComparison.CurrentCultureIgnoreCase, False) +
                                NORRARA.Texto.CountStr(Join(pes, StringResources.GetCachedString(1276644135)), StringResources.GetCachedString(1276644135), StringComparison.CurrentCultureIgnoreCase, False) > ReportHelper.CalculateAvailableLines(0) Then add = True
                            If add Then
                                ' The same terminator is added to both lists, keeping the page
                                ' text and its layout aligned block for block.
                                pages.Add(Join(pes, StringResources.GetCachedString(1276644135)) & StringResources.GetCachedString(1276679682))
                                layouts.Add(Join(pre, StringResources.GetCachedString(1276644135)) & StringResources.GetCachedString(1276679682))
                            Else
                                pages(pages.Count - 1) &= Join(pes, StringResources.GetCachedString(1276644135)) & StringResources.GetCachedString(1276679682)
                                layouts(layouts.Count - 1) &= Join(pre, StringResources.GetCachedString(1276644135)) & StringResources.GetCachedString(1276679682)
                            End If
                        End If

                        ' The progress count advances even for rows that rendered nothing, so the
                        ' overlay still reaches the header row count.
                        AppSession.ProgressOverlay.Update(-1, String.Empty, False)
                        eR.MoveNext()
                    End While

                End If

                se = Nothing
            End If

            eR = Nothing
            ' The overlay is hidden before pages go to the preview. The Catch hides it again
            ' because an exception can skip this line.
            AppSession.ProgressOverlay.Hide(True)

            ' Pages reach the preview only while the form is loaded. Otherwise the thrown message
            ' is shown through ExibeErros, after the queries have already run.
            If _isLoaded Then
                For i = 0 To pages.Count - 1
                    AppHost.AppSession.PrintPreviewForm.AddPage(pages(i), layouts(i), False, False)
                Next
                ' Navigation is reset to the first page only after every page has been added.
                AppHost.AppSession.PrintPreviewForm.UpdateNavigation(0)
            Else
                Throw New Exception(StringResources.GetCachedString(1276587339))
            End If

        Catch ex As Exception
            AppSession.ProgressOverlay.Hide(True)
            NORRARA.Geral.ExibeErros(ex, String.Empty)
        End Try
    End Sub

    ''' <summary>
    ''' This follows PrintLabels step for step. It differs in the due-month clause added to
    ''' criteria, the opening and middle fragments of ns, and one extra trailing entry in the
    ''' column-format array.
    ''' </summary>
    Private Sub PrintLabelsFiltered()
        Try
            Dim criteria As String = String.Concat(If(RemarksTextBox.Text <> String.Empty, StringResources.GetCachedString(1276560575) & AppSession.GetDatabase().CarLike & Replace(RemarksTextBox.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty), If(Val(MinValueTextBox.Text) <> 0, StringResources.GetCachedString(1276560619) & Val(MinValueTextBox.Text), String.Empty), BuildCheckedItemsText(), If(Val(SupplierTextBox.Text) <> 0, StringResources.GetCachedString(1276560588) & Val(SupplierTextBox.Text), String.Empty), If(Trim(ReferenceTextBox.Text) <> String.Empty, StringResources.GetCachedString(1276560434) & Replace(Trim(ReferenceTextBox.Text), "'", "''") & StringResources.GetCachedString(1276645316), String.Empty), If(Val(MaxValueTextBox.Text) <> 0, StringResources.GetCachedString(1276560404) & Val(MaxValueTextBox.Text), String.Empty), BuildPeriodCriteria(), Me.BuildComboFilter(StringResources.GetCachedString(1276708845)))

            criteria &= If(Not ActiveCheckBox.Checked, String.Empty, StringResources.GetCachedString(1276562881) & 1 & StringResources.GetCachedString(1276545843) & AppSession.GetDatabase().CDataDB(IssueEndDatePicker.Value, True) & StringResources.GetCachedString(1276545992) & AppSession.GetDatabase().CDataDB(IssueStartDatePicker.Value, True) & StringResources.GetCachedString(1276644587))

            criteria &= BuildKindCriteria() & BuildNameFilterSql(True)

            If StatusComboBox.Text <> StringResources.GetCachedString(1276644933) Then
                If Val(StatusComboBox.Text) = 3 Then
                    criteria &= StringResources.GetCachedString(1276560001)
                ElseIf Val(StatusComboBox.Text) = 5 Then
                    criteria &= StringResources.GetCachedString(1276559923)
                Else
                    criteria &= StringResources.GetCachedString(1276559977) & Val(StatusComboBox.Text)
                End If
            End If

            '### VENCIMENTO BASE LICENCA
            If Trim(DueMonthComboBox.Text) <> StringResources.GetCachedString(1276644933) Then
                '### Se tiver preenchido um mês ou um dia que não seja zero...
                criteria &= StringResources.GetCachedString(1276574802)
                '### Também considera se o fomrulário é para todos os meses.
                If Trim(DueMonthComboBox.Text) <> StringResources.GetCachedString(1276561204) Then
                    '### Se não for para todos os meses do ano.
                    criteria &= StringResources.GetCachedString(1276575060) & Val(DueMonthComboBox.Text) & StringResources.GetCachedString(1276644595)
                End If
            End If

            ' The due-month clause above is appended before this call, so it also reaches the
            ' dialog query, ns and rs. For example, "3" appends the first fragment and then 3
            ' between two fragments, while the all-months text appends only the first fragment.
            criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

            Dim eR As NORRARA.Dados.Recordset

            Dim sel As NORRARA.Visual.Telas.frmSelecionar, mrk, lst, ns, rs As String, i As Integer

            lst = FormStateHelpers.JoinCheckedItemNames(ResultListView, False, String.Empty)

            ' As in PrintLabels, a non-zero minimum skips the dialog, and the picked keys apply to
            ' ns and rs but not to the dialog's own query.
            If Val(MinValueTextBox.Text) = 0 Then
                mrk = String.Empty
                sel = New NORRARA.Visual.Telas.frmSelecionar()
                sel.Initialize()
                sel.Hide()

                Dim db As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
                sel.PassarSQL(db, StringResources.GetCachedString(1276584448) _
                            & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276565155), EnderecoService.TipoEntidade.ListarVeiculos, EnderecoService.TipoRegistro.Placa) _
                            & StringResources.GetCachedString(1276645201) & AppSession.GetDatabase().MontaCriteriosSql(criteria, True) _
                            & StringResources.GetCachedString(1276573914), False)
                AppSession.SetDatabase(db)

                sel.ConfiguraForm(StringResources.GetCachedString(1276573712), StringResources.GetCachedString(1276573807), False, True)

                sel.ShowDialog(Me)

                ' Cancelling exits before any query runs or any page is built.
                If Not sel.Ok Then
                    sel.Dispose()
                    sel = Nothing
                    Exit Sub
                End If

                For i = 0 To sel.TotalLinhas - 1
                    If sel.LinhaMarcada(i) Then
                        mrk &= If(mrk = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) _
                                    & Val(sel.DadosSelecao(i, 1))
                    End If
                Next

                ' With no marked rows, criteria is unchanged and every row matching the filters is
                ' reported.
                If mrk <> String.Empty Then
                    mrk = StringResources.GetCachedString(1276574105) & mrk & StringResources.GetCachedString(1276574151)

                    criteria &= mrk

                End If

                sel.Dispose()
                sel = Nothing
            End If

            ' This opening fragment differs from the one PrintLabels uses, and so does the middle
            ' fragment in the next statement. The criteria still appears in both parts of ns.
            ns = StringResources.GetCachedString(1276586669) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276565155), EnderecoService.TipoEntidade.ListarVeiculos, EnderecoService.TipoRegistro.Placa) _
                    & StringResources.GetCachedString(1276645201) & criteria

            ns &= StringResources.GetCachedString(1276584428) & AppSession.GetDatabase().CDataDB(#1/1/1753#, True) _
                    & StringResources.GetCachedString(1276584264) & AppSession.GetDatabase().CDataDB(#1/1/1753#, True) _
                    & StringResources.GetCachedString(1276586043) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276565155), EnderecoService.TipoEntidade.ListarVeiculos, EnderecoService.TipoRegistro.Placa) _
                    & StringResources.GetCachedString(1276645201) & criteria & StringResources.GetCachedString(1276588019)

            ns &= StringResources.GetCachedString(1276587992) _
                & If(lst <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & lst

            rs = StringResources.GetCachedString(1276587786) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276565155), EnderecoService.TipoEntidade.ListarVeiculos, EnderecoService.TipoRegistro.Placa) _
                                & StringResources.GetCachedString(1276645201) & criteria & StringResources.GetCachedString(1276587397)

            Dim pages As List(Of String) = New List(Of String)
            Dim layouts As List(Of String) = New List(Of String)

            eR = Nothing

            ' An empty result from rs or from ns leaves the pages empty.
            If AppSession.GetDatabase().TBExecutaSql(rs, eR, String.Empty, True, String.Empty, False) > 0 Then

                Dim se As NORRARA.Dados.Recordset = Nothing

                If AppSession.GetDatabase().TBExecutaSql(ns, se, String.Empty, True, String.Empty, True) > 0 Then

                    AppSession.ProgressOverlay.Show(eR.RecordCount, StringResources.GetCachedString(1276679719), String.Empty, True, True)

                    While Not eR.EOF
                        Dim txt, pes() As String, pre() As String

                        txt = UCase(StringResources.GetCachedString(1276334286) & eR.ValueStr(StringResources.GetCachedString(1276893498)) & StringResources.GetCachedString(1276645201) & eR.ValueStr(StringResources.GetCachedString(1276649654))) &
                            StringResources.GetCachedString(1276644135) & If(eR.ValueInteger(StringResources.GetCachedString(1276893463)) = 1, StringResources.GetCachedString(1276680332) & NORRARA.Formatacao.Formata_CPF(eR.ValueStr(StringResources.GetCachedString(1276893536))) & If(eR.ValueStr(StringResources.GetCachedString(1276587506)).Length > 0, StringResources.GetCachedString(1276587464) & eR.ValueStr(StringResources.GetCachedString(1276587506)), String.Empty), StringResources.GetCachedString(1276680426) & NORRARA.Formatacao.Formata_CNPJ(eR.ValueStr(StringResources.GetCachedString(1276893536))) & If(eR.ValueStr(StringResources.GetCachedString(1276587506)).Length > 0, StringResources.GetCachedString(1276587513) & eR.ValueStr(StringResources.GetCachedString(1276587506)), String.Empty)) & StringResources.GetCachedString(1276587483) & eR.ValueStr(StringResources.GetCachedString(1276893327)) &
                            If(eR.ValueStr(StringResources.GetCachedString(1276479000)).Length > 0, StringResources.GetCachedString(1276587304) & eR.ValueStr(StringResources.GetCachedString(1276479000)), String.Empty) & StringResources.GetCachedString(1276644135) &
                            UCase(StringResources.GetCachedString(1276680402) & NORRARA.Enderecos.MontaEndereco(eR.ValueStr(StringResources.GetCachedString(1276651337)), eR.ValueStr(StringResources.GetCachedString(1276650624)), eR.ValueStr(StringResources.GetCachedString(1276650637)), StringResources.GetCachedString(1276647805))) &
                            StringResources.GetCachedString(1276644135) &
                            UCase(StringResources.GetCachedString(1276587327) & eR.ValueStr(StringResources.GetCachedString(1276650679)) & StringResources.GetCachedString(1276647805) & eR.ValueStr(StringResources.GetCachedString(1276651351)) & StringResources.GetCachedString(1276587273) & eR.ValueStr(StringResources.GetCachedString(1276644289)))

                        pes = Nothing : pre = Nothing

                        ' This array has one more entry than the one in PrintLabels. Each rendered
                        ' block is still limited to the ns subset whose key matches the current
                        ' header row.
                        ReportHelper.PrintRecordsetAsText(StringResources.GetCachedString(1276587360), ns, New String() {-1, -1, New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276562931), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True) _
                                                                     , StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276149530), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1277068487)}, pes, pre, txt,
                            False, False, 0, Nothing, Nothing, True, se.SubSet(StringResources.GetCachedString(1276893498), eR.ValueInteger(StringResources.GetCachedString(1276893498)), String.Empty), True, String.Empty)

                        ' The page packing matches PrintLabels: a new page starts when the
                        ' separator counts would exceed CalculateAvailableLines(0), and an
                        ' oversized block gets a page of its own.
                        If Not pes Is Nothing AndAlso pes.Length > 0 Then
                            Dim add As Boolean = False
                            If pages.Count <= 0 OrElse NORRARA.Texto.CountStr(pages.Item(pages.Count - 1), StringResources.GetCachedString(1276644135), StringComparison.CurrentCultureIgnoreCase, False) +
                                NORRARA.Texto.CountStr(Join(pes, StringResources.GetCachedString(1276644135)), StringResources.GetCachedString(1276644135), StringComparison.CurrentCultureIgnoreCase, False) > ReportHelper.CalculateAvailableLines(0) Then add = True
                            If add Then
                                pages.Add(Join(pes, StringResources.GetCachedString(1276644135)) & StringResources.GetCachedString(1276679682))
                                layouts.Add(Join(pre, StringResources.GetCachedString(1276644135)) & StringResources.GetCachedString(1276679682))
                            Else
                                pages(pages.Count - 1) &= Join(pes, StringResources.GetCachedString(1276644135)) & StringResources.GetCachedString(1276679682)
                                layouts(layouts.Count - 1) &= Join(pre, StringResources.GetCachedString(1276644135)) & StringResources.GetCachedString(1276679682)
                            End If
                        End If

                        AppSession.ProgressOverlay.Update(-1, String.Empty, False)
                        eR.MoveNext()
                    End While

                End If

                se = Nothing
            End If

            eR = Nothing
            AppSession.ProgressOverlay.Hide(True)

            ' Without _isLoaded the exception below is caught and reported, and no page is added.
            If _isLoaded Then
                For i = 0 To pages.Count - 1
                    AppHost.AppSession.PrintPreviewForm.AddPage(pages(i), layouts(i), False, False)
                Next
                AppHost.AppSession.PrintPreviewForm.UpdateNavigation(0)
            Else
                Throw New Exception(StringResources.GetCachedString(1276587339))
            End If

        Catch ex As Exception
            AppSession.ProgressOverlay.Hide(True)
            NORRARA.Geral.ExibeErros(ex, String.Empty)
        End Try
    End Sub
End Class
