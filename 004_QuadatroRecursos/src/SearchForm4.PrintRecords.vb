' Recalculates a payment grid and prints records for this form. RecalculateRows works out the
' amount due from the chosen payment type, several text boxes and the _totals deductions. It then
' spreads what is still owed over the grid rows after the edited row, using an InstallmentPlan.
' RecalculatePercentages splits what is left of 100 percent among the later rows. Both methods
' finish in RefreshPercentages, which fills column 6, and the shared _recalcEnabled flag makes any
' nested recalculation return at once. PrintRecords confirms the record exists, gets a print mode
' (from a dialog, or fixed at 1 on reprint), and then either queues pages into a print group or
' builds one page per number in the range for the preview form.
Imports NORRARA
Imports NORRARA.Dados

Partial Public NotInheritable Class SearchForm4
    Inherits System.Windows.Forms.Form

#Region "Variaveis Privadas"

#End Region

#Region "Eventos dos Controles"

    ''' <summary>
    ''' changedRow is the last grid row whose column 3 amount stays as typed; every row after it is
    ''' rewritten. With changedRow = -1 no row is kept, so the whole amount is spread from row 0
    ''' onward.
    ''' </summary>
    Private Sub RecalculateRows(ByVal changedRow As Short, ByVal updateDisplay As Boolean)

        ' A call made while the flag is down returns here with nothing done, which also skips the
        ' RefreshPercentages call at the end.
        If _recalcEnabled Then

            Dim plan As InstallmentPlan

            ' The flag is cleared before any text box or grid cell is written, so a change event
            ' raised by those writes cannot start a second recalculation. Both branches further
            ' down set it back to True.
            _recalcEnabled = False

            Dim amountDue As Double
            Dim paymentType As Double
            Dim row As Short
            Dim remaining, interest, fine As Double
            Dim rowIndex As Integer
            Dim installmentIndex As Short
            Dim paidTotal As Double

            'Pega o valor dos juros e da multa
            interest = GetInterestValue()
            ' Interest comes from GetInterestValue and the fine from VisualTextBox13. Each is
            ' later taken out of the spread only when its check box (SelectAllBox for interest,
            ' ShowHiddenBox for the fine) is ticked.
            fine = Numeros.ValEx(Me.VisualTextBox13.Text, Numeros.TiposNumerosValEx.DecimalFinanceiro)

            'Pega o valor total que já foi pago
            paidTotal = 0

            ' This sums column 3 for rows 0 through changedRow inclusive. When changedRow is -1
            ' the first pass exits at once and paidTotal stays 0.
            For rowIndex = 0 To Me.ResultGrid.Rows - 1

                If rowIndex > changedRow Then Exit For

                paidTotal += Numeros.ValEx(Me.ResultGrid.TextMatrix(rowIndex, 3), Numeros.TiposNumerosValEx.DecimalFinanceiro)

            Next rowIndex

            'Faz o calculo dos valores
            amountDue = 0
            ' Val reads the leading number of the combo text. Values 1 to 6 pick a branch below,
            ' and any other value, including 0 or non-numeric text, falls to VisualTextBox20
            ' alone.
            paymentType = Val(Me.PageSizeCombo.Text)

            If paymentType = 5 Then
                amountDue = SumUntilSecondMarker()
            ElseIf paymentType = 4 Then
                amountDue = SumUnclassifiedRows()
            ElseIf paymentType = 3 Then
                amountDue = Numeros.ValEx(Me.VisualTextBox22.Text, Numeros.TiposNumerosValEx.DecimalFinanceiro) + Numeros.ValEx(Me.CashTextBox.Text, Numeros.TiposNumerosValEx.DecimalFinanceiro)
            ElseIf paymentType = 2 Then
                ' In type 2 without cash, the amount is VisualTextBox20 minus CalculaPercentual of
                ' VisualTextBox22 by VisualTextBox9. It is rounded to two decimals by formatting
                ' and parsing it again, then floored at zero. When cash is entered, the cash value
                ' alone is the amount.
                If Numeros.ValEx(Me.CashTextBox.Text, Numeros.TiposNumerosValEx.DecimalFinanceiro) <= 0 Then
                    amountDue = Numeros.ValEx(ReportHelper.FormatTwoDecimals(CStr(Numeros.ValEx(Me.VisualTextBox20.Text, Numeros.TiposNumerosValEx.DecimalFinanceiro) - Numeros.CalculaPercentual(Numeros.ValEx(Me.VisualTextBox22.Text, Numeros.TiposNumerosValEx.DecimalFinanceiro), Numeros.ValEx(Me.VisualTextBox9.Text, Numeros.TiposNumerosValEx.DecimalFinanceiro), True, False)), String.Empty), Numeros.TiposNumerosValEx.DecimalFinanceiro)
                    If amountDue < 0 Then amountDue = 0
                Else
                    amountDue = Numeros.ValEx(Me.CashTextBox.Text, Numeros.TiposNumerosValEx.DecimalFinanceiro)
                End If
            ElseIf paymentType = 1 Then
                amountDue = Numeros.ValEx(Me.VisualTextBox22.Text, Numeros.TiposNumerosValEx.DecimalFinanceiro)
            ElseIf paymentType = 6 Then
                ' ValEx is given the already numeric difference VisualTextBox20 minus
                ' VisualTextBox19, not text.
                amountDue = Numeros.ValEx(Numeros.ValEx(Me.VisualTextBox20.Text, Numeros.TiposNumerosValEx.DecimalFinanceiro) - Numeros.ValEx(Me.VisualTextBox19.Text, Numeros.TiposNumerosValEx.DecimalFinanceiro))
            Else
                amountDue = Numeros.ValEx(Me.VisualTextBox20.Text, Numeros.TiposNumerosValEx.DecimalFinanceiro)
            End If

            'Verifica se tem desconto, que deve ser deduzido do pagar
            If _totals.Value03 > 0 Then amountDue -= _totals.Value03
            ' Each _totals value is subtracted only when it is positive, so a negative total never
            ' raises the amount. The floor on the next line then keeps the result at zero or
            ' above.
            If _totals.Value08 > 0 Then amountDue -= _totals.Value08
            If _totals.Value13 > 0 Then amountDue -= _totals.Value13
            If _totals.Value17 > 0 Then amountDue -= _totals.Value17
            If amountDue < 0 Then amountDue = 0

            ' Type 2 without cash already used VisualTextBox9 inside its own branch, so this block
            ' skips that case. Types 6, zero and negative are not scaled either. For the rest, a
            ' positive VisualTextBox9 scales the amount through CalculaPercentual, rounded to 2
            ' places.
            If Not (Val(Me.PageSizeCombo.Text) = 2 And Numeros.ValEx(Me.CashTextBox.Text, Numeros.TiposNumerosValEx.DecimalFinanceiro) <= 0) Then

                If Val(Me.PageSizeCombo.Text) > 0 And Not (Val(Me.PageSizeCombo.Text) = 6) Then

                    If Numeros.ValEx(Me.VisualTextBox9.Text, Numeros.TiposNumerosValEx.DecimalFinanceiro) > 0 Then amountDue = Math.Round(Numeros.CalculaPercentual(amountDue, Numeros.ValEx(Me.VisualTextBox9.Text, Numeros.TiposNumerosValEx.DecimalFinanceiro), True, False), 2)

                End If

            End If

            ' The manual discount is taken off after the percentage scaling, as a flat amount, and
            ' the result is floored at zero again.
            If Numeros.ValEx(Me.DiscountTextBox.Text, Numeros.TiposNumerosValEx.DecimalFinanceiro) > 0 Then

                amountDue -= Numeros.ValEx(Me.DiscountTextBox.Text, Numeros.TiposNumerosValEx.DecimalFinanceiro)

                If amountDue < 0 Then amountDue = 0

            End If

            'Faz a exibicao do pagar
            Me.PageSizeTextBox.Text = ReportHelper.FormatTwoDecimals(CStr(amountDue), String.Empty)
            ' Both boxes receive the same two-decimal text, so they always show one figure.
            Me.TextBoxAmount.Text = ReportHelper.FormatTwoDecimals(CStr(amountDue), String.Empty)

            ' These two boxes are emptied on every recalculation that gets past the guard.
            Me.TextBoxTo.Text = String.Empty
            Me.TextBoxFrom.Text = String.Empty

            ' When this lookup, keyed on the number in SearchTextBox, finds a record, the grid is
            ' not redistributed here and RecalculateQuantity takes over instead.
            If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276698553), StringResources.GetCachedString(1276644309) & Val(Me.SearchTextBox.Text), True, StringResources.GetCachedString(1276644844)) Then

                ' The flag is restored before the call, so anything RecalculateQuantity triggers
                ' that checks _recalcEnabled is not blocked.
                _recalcEnabled = True

                RecalculateQuantity()

            Else

                'Calcula o valor exato que deve ser distribuido nos meses
                remaining = (amountDue + (If(Me.SelectAllBox.Checked, -interest, 0)) + (If(Me.ShowHiddenBox.Checked, -fine, 0))) - paidTotal

                ' Interest and fine, when their boxes are checked, were taken out of remaining so
                ' they are not split across months; they come back only on the first rewritten
                ' row. Example: amountDue 1000, interest 10, fine 20 both checked, and rows 0 and
                ' 1 holding 300: remaining = 1000 - 10 - 20 - 300 = 670.
                plan = New InstallmentPlan

                'Atribui os valores financeiros para o objeto das parcelas
                plan.SetStartDate(Me.DatePicker.Value)
                plan.SetTotal(remaining)
                ' The number of installments is the SortCombo month count minus the rows kept.
                ' Continuing the example with 6 months and changedRow 1, 4 installments share the
                ' 670, and they go to rows 2 to 5.
                plan.BuildSchedule(CInt(Val(Me.SortCombo.Text) - changedRow - 1), True, 0)
                ' Installment 0 of the plan goes to row changedRow + 1, and the index then
                ' advances one per grid row.
                installmentIndex = 0

                For row = CShort(changedRow + 1) To CShort(Me.ResultGrid.Rows - 1)

                    'Estes objetos agora tambem trabalham com juros e multas
                    Dim extraInterest As Double = If(Me.SelectAllBox.Checked AndAlso row <= changedRow + 1, interest, 0)
                    Dim extraFine As Double = If(Me.ShowHiddenBox.Checked AndAlso row <= changedRow + 1, fine, 0)

                    'Exibe o valor da parcela
                    Me.ResultGrid.SetValue(row, 3, plan.GetInstallment(installmentIndex).GetAmount() + extraInterest + extraFine)

                    installmentIndex += 1

                Next row

                plan = Nothing

            End If

        Else

            Exit Sub

        End If

        'Muda a bandeirinha para true, para poder ter novamente as exibicoes pela mudancas nos percentuais
        _recalcEnabled = True

        'Atualiza a exibicao dos outros textos
        If updateDisplay Then RefreshPercentages()

    End Sub

    ''' <summary>
    ''' Column 7 holds percentages per row. Rows 0 through changedRow are fixed, and every later row
    ''' gets an equal share of what remains of 100. This method does not test _recalcEnabled itself;
    ''' only the final RefreshPercentages does.
    ''' </summary>
    Private Sub RecalculatePercentages(ByVal changedRow As Short)

        ' When IsFeatureEnabled returns False, the whole method does nothing, and
        ' RefreshPercentages is not called either.
        If IsFeatureEnabled() Then

            Dim percentTotal As Double
            Dim share As Double
            Dim row As Integer
            Dim months As Integer

            'Pega todos os percentuais digitados
            For row = 0 To CInt(Me.ResultGrid.Rows - 1)

                ' The sum is inclusive up to changedRow. If it is zero or less, the method exits
                ' before changing anything and without refreshing column 6.
                If row > changedRow Then Exit For

                percentTotal += Numeros.ValEx(Me.ResultGrid.TextMatrix(row, 7), Numeros.TiposNumerosValEx.DecimalFinanceiro)

            Next row

            'Ve se ha algum dado a alterar
            If percentTotal <= 0 Then Exit Sub

            'Faz o calculo dos meses restantes
            months = CInt(Val(Me.SortCombo.Text))

            'Verifica se eh a ultima linha que mudou, pois nao ha calculo nesse caso
            If changedRow <> months - 1 Then

                If changedRow = -1 Then

                    'Zera os dados digitados
                    For row = 0 To CInt(Me.ResultGrid.Rows - 1)

                        Me.ResultGrid.SetValue(row, 7, String.Empty)

                    Next row

                Else

                    'Faz a divisao pelos demais, arredondando para 2 casas decimais
                    If months - changedRow - 1 = 0 Then
                        share = 0
                    Else
                        ' Example: 10 months, changedRow 3, rows 0 to 3 summing 40 percent: (100 -
                        ' 40) / (10 - 3 - 1) = 10 is written into every row after row 3. Rounding to
                        ' two places means the rows need not add back to exactly 100.
                        share = (100 - percentTotal) / (months - changedRow - 1)
                    End If

                    share = Math.Round(share, 2)

                    ' The rounded share is written to every row after changedRow, as far as the
                    ' grid's last row, however many rows SortCombo counts.
                    For row = CInt(changedRow) + 1 To CInt(Me.ResultGrid.Rows - 1)

                        Me.ResultGrid.SetValue(row, 7, share)

                    Next row

                End If

            End If

            'Exibe os percentuais com relacao ao total dividido
            RefreshPercentages()

        End If

    End Sub

#Region "Exibe dados"

    ''' <summary>
    ''' Fills column 6 of every row from the commission total. It returns at once while
    ''' _recalcEnabled is False, so during a RecalculateRows pass it runs only once, at the end, and
    ''' only when updateDisplay was True.
    ''' </summary>
    Private Sub RefreshPercentages()

        Dim total As Double
        Dim hasCustomPercent As Boolean
        Dim usePercent As Boolean
        Dim row As Integer

        If Not _recalcEnabled Then Exit Sub

        'Pega o total das comissoes
        total = 0
        ' SumCommissions is given the starting total of 0, and its result replaces the total.
        total = SumCommissions(total)
        hasCustomPercent = False

        'Verifica se ha percentual digitado em alguma linha
        If IsFeatureEnabled() Then

            ' One positive column 7 value on any row is enough to switch every row to column 7.
            For row = 0 To CInt(Me.ResultGrid.Rows - 1)

                If Numeros.ValEx(Me.ResultGrid.TextMatrix(row, 7), Numeros.TiposNumerosValEx.DecimalFinanceiro) > 0 Then

                    hasCustomPercent = True

                    Exit For

                End If

            Next row

        End If

        'Verifica se o percentual deve ser exibido
        usePercent = Val(Me.VisualTextBox3.Text) > 0

        'Muda o percentual
        For row = 0 To CInt(Me.ResultGrid.Rows - 1)

            ' When VisualTextBox3 is not positive, column 6 is blanked on every row and no
            ' percentage is computed.
            If usePercent Then

                ' When a custom percentage exists, every row reads its own column 7, even rows
                ' where column 7 is blank. Otherwise column 2 supplies the value passed to
                ' CalculaPercentual with the commission total.
                If hasCustomPercent Then

                    Me.ResultGrid.SetValue(row, 6, ReportHelper.FormatTwoDecimals(CStr(Numeros.CalculaPercentual(total, Numeros.ValEx(Me.ResultGrid.TextMatrix(row, 7), Numeros.TiposNumerosValEx.DecimalFinanceiro), False, False)), String.Empty))

                Else

                    Me.ResultGrid.SetValue(row, 6, ReportHelper.FormatTwoDecimals(CStr(Numeros.CalculaPercentual(total, Numeros.ValEx(Me.ResultGrid.TextMatrix(row, 2), Numeros.TiposNumerosValEx.DecimalFinanceiro), False, False)), String.Empty))

                End If

            Else

                Me.ResultGrid.SetValue(row, 6, String.Empty)

            End If

        Next row

    End Sub

#End Region

    ''' <summary>
    ''' This is the normal print path: the options dialog is shown, not the reprint shortcut.
    ''' </summary>
    Private Sub OnSearchClick2(ByVal sender As Object, ByVal e As EventArgs)

        PrintRecords(False)

    End Sub

    ''' <summary>
    ''' When reprint is True, the options dialog is skipped and mode 1 is used for the single page
    ''' in ValueTextBox. Otherwise the mode the user picks selects the report builder method. The
    ''' form is disabled while pages are built and is re-enabled and refocused afterwards, including
    ''' on the empty-selection exit.
    ''' </summary>
    Public Sub PrintRecords(ByVal reprint As Boolean)

        Dim i As Integer
        Dim content As String
        Dim builder As ReportBuilder3
        Dim firstPage As Integer
        Dim lastPage As Integer
        Dim selector As NORRARA.Visual.Telas.frmSelecionar
        Dim options As Array = Nothing

        ' The lookup combines the number in ValueTextBox with SearchKeyTextBox. Single quotes in
        ' the key are doubled, so an apostrophe stays inside the SQL string literal.
        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276823411) & Val(Me.ValueTextBox.Text) & StringResources.GetCachedString(1276871736) &
           Me.SearchKeyTextBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then

            ' The method leaves before the form is disabled, so there is nothing to restore here.
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277135876), MsgBoxStyle.Exclamation, String.Empty)

            Exit Sub

        End If

        'Recebe as paginas da tela
        firstPage = CInt(Val(Me.ValueTextBox.Text))
        ' Both start as the same page number. The group branch compares them to decide whether a
        ' page selector is needed.
        lastPage = firstPage

        content = StringResources.GetCachedString(1277135988)

        ' The extra entry is added only when the document settings are active and the gift status
        ' is BrindeEntregue.
        If _documentSettings.IsActive AndAlso _documentSettings.Gift = GiftStatus.BrindeEntregue Then content += StringResources.GetCachedString(1277135510)

        Dim allowStateThree, groupPrint, textPrint As Boolean
        Dim index As Short
        Dim printMode As Integer
        Dim layoutName As String
        Dim printGroup As AccessChecker2
        Dim printAll As Boolean

        ' Permission for state three also counts toward groupPrint through the OrElse on the next
        ' line.
        allowStateThree = (AccessChecker.IsStateThree(Me.SearchKeyTextBox.Text) AndAlso AppSession.Session.FeatureFlags.AllowsGroupPrintThree())
        groupPrint = (AccessChecker.IsStateOne(Me.SearchKeyTextBox.Text) AndAlso AppSession.Session.FeatureFlags.AllowsGroupPrintOne()) OrElse (AccessChecker.IsStateTwo(Me.SearchKeyTextBox.Text) AndAlso AppSession.Session.FeatureFlags.AllowsGroupPrintTwo()) OrElse allowStateThree
        ' The key is compared case-insensitively, and the session's print layout code must also
        ' match.
        textPrint = (Me.SearchKeyTextBox.Text.Equals(StringResources.GetCachedString(1277018721), StringComparison.InvariantCultureIgnoreCase) AndAlso AppSession.Session.FeatureFlags.GetPrintLayoutCode() = StringResources.GetCachedString(1277135572))

        ' When groupPrint and textPrint are both true, groupPrint wins, because the ElseIf is
        ' never reached.
        If groupPrint Then

            ' A group entry is put in front of the menu. options becomes a one-element array whose
            ' first value is read later as the print-all switch.
            content = StringResources.GetCachedString(1277135401) & If(allowStateThree, StringResources.GetCachedString(1276871835), StringResources.GetCachedString(1276871927)) & StringResources.GetCachedString(1276644135) & content
            options = New String() {StringResources.GetCachedString(1277135365)}

        ElseIf textPrint Then

            content = StringResources.GetCachedString(1277135452) & content

        End If

        If reprint Then

            'Veja o caso da opcao de regerar comprovante
            If Not IsNothing(options) Then
                For index = 0 To UBound(options)
                    ' options holds strings, so assigning 0 stores "0". Val then reads it as 0,
                    ' which leaves printAll False on every reprint.
                    options(index) = 0
                Next index
            End If

            printMode = 1

        Else

            ' The returned number selects the Select Case branch below, and -1 means the dialog
            ' was cancelled.
            printMode = ReportHelper.ShowPrintOptions(Split(content, StringResources.GetCachedString(1276644135)), options, Me.Name, firstPage, lastPage, StringResources.GetCachedString(1277135745) & Me.SearchKeyTextBox.Text & StringResources.GetCachedString(1277135762), False)

            ' Cancelling exits before the form is disabled.
            If printMode = -1 Then Exit Sub

        End If

        'Verifica a impressao de todas as notas de uma vez
        printAll = False

        ' Only the first option matters; a value of 1 sends all selected pages to the print group
        ' in one call.
        If Not IsNothing(options) Then printAll = Val(options(0)) = 1

        'Faz a escolha do formato da impressao
        Me.Enabled = False

        ' A mode with no Case below prints nothing. It only disables the form and then re-enables
        ' it at the end.
        Select Case printMode

            Case 1

                ' In mode 1, when neither groupPrint nor textPrint is set, nothing is printed.
                If groupPrint Then

                    content = String.Empty

                    ' A single page is used directly, without opening the selector.
                    If firstPage = lastPage Then

                        content = CStr(firstPage)

                    Else

                        'Pega as paginas selecionadas
                        selector = New NORRARA.Visual.Telas.frmSelecionar

                        ' The selector stays hidden while it is filled, so a list of zero or one
                        ' row never has to be shown.
                        selector.Hide()
                        Dim database As BaseDadosX = AppSession.GetDatabase()
                        selector.PassarSQL(database, StringResources.GetCachedString(1277135853) & Me.SearchKeyTextBox.Text.Replace("'", "''") & StringResources.GetCachedString(1277135035) & firstPage & StringResources.GetCachedString(1277135073) &
                                     lastPage & StringResources.GetCachedString(1277135054), False)
                        ' The connection object handed to the selector is stored back into the
                        ' session afterwards.
                        AppSession.SetDatabase(database)

                        'Define as configuracoes
                        layoutName = StringResources.GetCachedString(1277135306)

                        ' The layout name keeps its default unless FormMode, cast to OutputKind,
                        ' is BMF or BMFPA.
                        Select Case CType(FormMode, OutputKind)
                            Case OutputKind.BMF
                                layoutName = StringResources.GetCachedString(1277135313)
                            Case OutputKind.BMFPA
                                layoutName = StringResources.GetCachedString(1276985379)
                        End Select

                        selector.ConfiguraForm(StringResources.GetCachedString(1277135325) & layoutName, StringResources.GetCachedString(1277135157) & Me.SearchKeyTextBox.Text & StringResources.GetCachedString(1277135201), False, True)

                        ' Every row is marked in advance, so accepting the dialog unchanged
                        ' selects every page in the range.
                        selector.cmdMarcarTodos_Click(Nothing, Nothing)

                        ' This early exit must restore the form itself, because the shared
                        ' Me.Enabled = True at the end of the method is skipped.
                        If selector.TotalLinhas <= 0 Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277138603), MsgBoxStyle.Exclamation, String.Empty)
                            selector = Nothing
                            Me.Enabled = True
                            Me.BringToFront()
                            NORRARA.Visual.Forms.Foco(Me, True, True)
                            Exit Sub
                        ElseIf selector.TotalLinhas = 1 Then
                            ' With exactly one row, the selection counts as accepted without
                            ' showing a dialog.
                            selector.Ok = True
                        Else
                            selector.ShowDialog()
                        End If

                        If selector.Ok Then

                            'Junta as paginas selecionadas
                            For i = 0 To selector.TotalLinhas - 1

                                ' The column 1 page numbers of the marked rows are joined with a
                                ' separator, with none before the first. For example, marked pages
                                ' 3 and 5 give "3", the separator, then "5".
                                If selector.LinhaMarcada(i) Then content &= If(content = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & Val(selector.DadosSelecao(i, 1))

                            Next i

                        End If

                        selector = Nothing

                    End If

                    ' An empty list, from a cancelled dialog or no marked rows, queues nothing.
                    If Not content = String.Empty Then

                        'Coloca o grupo da producao para impressao
                        printGroup = New AccessChecker2

                        ' printAll passes the whole split array in one AddToPrintGroup call.
                        ' Otherwise options is reused to hold the split pages, and each page
                        ' number goes in its own call.
                        If printAll Then

                            printGroup.AddToPrintGroup(Me.SearchKeyTextBox.Text, Split(content, StringResources.GetCachedString(1276644857)), True, String.Empty)

                        Else

                            options = Split(content, StringResources.GetCachedString(1276644857))

                            For i = 0 To UBound(options)

                                printGroup.AddToPrintGroup(Me.SearchKeyTextBox.Text, CInt(Val(options(i))), True, String.Empty)

                            Next i

                        End If

                        printGroup = Nothing

                    End If

                    ' The form is restored here; the end of the method does the same again
                    ' harmlessly.
                    Me.Enabled = True

                    Me.BringToFront()
                    NORRARA.Visual.Forms.Foco(Me, True, True)

                ElseIf textPrint Then

                    ' Text printing is the only path that uses Automatico mode; every numbered
                    ' mode below uses Manual.
                    builder = New ReportBuilder3

                    'Configuracao da impressao
                    AppHost.AppSession.PrintPreviewForm().Initialize(NORRARA.Visual.ModosImpressao.Automatico, True)

                    'Faz a impressao dos dados
                    AppSession.ProgressPopup.Show(lastPage - firstPage, String.Empty, String.Empty, True, True)

                    'Exibe as paginas selecionadas
                    For i = firstPage To lastPage

                        ' A front and a back text (flag True) are built for each page. The page is
                        ' added only when the front text is non-empty, while the back text may be
                        ' empty.
                        Dim pageText As String = builder.BuildTextReport(Me.SearchKeyTextBox.Text, i, False)
                        Dim backText As String = builder.BuildTextReport(Me.SearchKeyTextBox.Text, i, True)

                        'Vai imprimindo os dados
                        If pageText.Length > 0 Then AppHost.AppSession.PrintPreviewForm().AddPage(pageText, backText, True, False)

                        ' The progress popup is stepped once for each page in the loop.
                        AppSession.ProgressPopup.Update(-1, String.Empty, False)
                    Next i

                    builder = Nothing

                    'Finaliza a exibicao da janela
                    AppSession.ProgressPopup.Hide(True)

                    ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.Automatico, True, False, False, String.Empty, False)

                End If

            ' Modes 2 and 3 and the later cases all follow one pattern: set up the preview in
            ' Manual mode, build one page per number in the range, skip pages whose text trims to
            ' empty, then hide the progress popup and finish the output. Only the builder method
            ' differs.
            Case 2

                builder = New ReportBuilder3

                'Configuracao da impressao
                AppHost.AppSession.PrintPreviewForm().Initialize(NORRARA.Visual.ModosImpressao.Manual, True)

                'Faz a impressao dos dados
                AppSession.ProgressPopup.Show(lastPage - firstPage, String.Empty, String.Empty, True, True)

                'Exibe as paginas selecionadas
                For i = firstPage To lastPage

                    content = builder.BuildHtmlReport(Me.SearchKeyTextBox.Text, i)

                    'Vai imprimindo os dados
                    If Not Trim(content) = String.Empty Then AppHost.AppSession.PrintPreviewForm().AddPage(content, String.Empty, True, False)

                    AppSession.ProgressPopup.Update(-1, String.Empty, False)
                Next i

                builder = Nothing

                'Finaliza a exibicao da janela
                AppSession.ProgressPopup.Hide(True)

                ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.Manual, True, False, False, String.Empty, False)

            Case 3

                builder = New ReportBuilder3

                'Configuracao da impressao
                AppHost.AppSession.PrintPreviewForm().Initialize(NORRARA.Visual.ModosImpressao.Manual, True)

                'Faz a impressao dos dados
                AppSession.ProgressPopup.Show(lastPage - firstPage, String.Empty, String.Empty, True, True)

                'Exibe as paginas selecionadas
                For i = firstPage To lastPage

                    content = builder.BuildListingHtml(Me.SearchKeyTextBox.Text, i)

                    'Vai imprimindo os dados
                    If Not Trim(content) = String.Empty Then AppHost.AppSession.PrintPreviewForm().AddPage(content, String.Empty, True, False)

                    AppSession.ProgressPopup.Update(-1, String.Empty, False)
                Next i

                builder = Nothing

                'Finaliza a exibicao da janela
                AppSession.ProgressPopup.Hide(True)

                ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.Manual, True, False, False, String.Empty, False)

            ' Modes 4 and 5 share BuildRecordHtml; its flag is True only for mode 5.
            Case 4, 5

                builder = New ReportBuilder3

                'Configuracao da impressao
                AppHost.AppSession.PrintPreviewForm().Initialize(NORRARA.Visual.ModosImpressao.Manual, True)

                'Faz a impressao dos dados
                AppSession.ProgressPopup.Show(lastPage - firstPage, String.Empty, String.Empty, True, True)

                'Exibe as paginas selecionadas
                For i = firstPage To lastPage

                    content = builder.BuildRecordHtml(Me.SearchKeyTextBox.Text, i, printMode = 5)

                    'Vai imprimindo os dados
                    If Not Trim(content) = String.Empty Then AppHost.AppSession.PrintPreviewForm().AddPage(content, String.Empty, True, False)

                    AppSession.ProgressPopup.Update(-1, String.Empty, False)
                Next i

                builder = Nothing

                'Finaliza a exibicao da janela
                AppSession.ProgressPopup.Hide(True)

                ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.Manual, True, False, False, String.Empty, False)

            Case 7

                builder = New ReportBuilder3

                'Configuracao da impressao
                AppHost.AppSession.PrintPreviewForm().Initialize(NORRARA.Visual.ModosImpressao.Manual, True)

                'Faz a impressao dos dados
                AppSession.ProgressPopup.Show(lastPage - firstPage, String.Empty, String.Empty, True, True)

                'Exibe as paginas selecionadas
                For i = firstPage To lastPage

                    content = builder.BuildRecordPage(Me.SearchKeyTextBox.Text, i)

                    'Vai imprimindo os dados
                    If Not Trim(content) = String.Empty Then AppHost.AppSession.PrintPreviewForm().AddPage(content, String.Empty, True, False)

                    AppSession.ProgressPopup.Update(-1, String.Empty, False)
                Next i

                builder = Nothing

                'Finaliza a exibicao da janela
                AppSession.ProgressPopup.Hide(True)

                ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.Manual, True, False, False, String.Empty, False)

            ' Mode 6 calls BuildHtmlReport with an extra True argument, where mode 2 calls it
            ' without one.
            Case 6

                builder = New ReportBuilder3

                'Configuracao da impressao
                AppHost.AppSession.PrintPreviewForm().Initialize(NORRARA.Visual.ModosImpressao.Manual, True)

                'Faz a impressao dos dados
                AppSession.ProgressPopup.Show(lastPage - firstPage, String.Empty, String.Empty, True, True)

                'Exibe as paginas selecionadas
                For i = firstPage To lastPage

                    content = builder.BuildHtmlReport(Me.SearchKeyTextBox.Text, i, True)

                    'Vai imprimindo os dados
                    If Not Trim(content) = String.Empty Then AppHost.AppSession.PrintPreviewForm().AddPage(content, String.Empty, True, False)

                    AppSession.ProgressPopup.Update(-1, String.Empty, False)
                Next i

                builder = Nothing

                'Finaliza a exibicao da janela
                AppSession.ProgressPopup.Hide(True)

                ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.Manual, True, False, False, String.Empty, False)

            Case 8

                builder = New ReportBuilder3

                'Configuracao da impressao
                AppHost.AppSession.PrintPreviewForm().Initialize(NORRARA.Visual.ModosImpressao.Manual, True)

                'Faz a impressao dos dados
                AppSession.ProgressPopup.Show(lastPage - firstPage, String.Empty, String.Empty, True, True)

                'Exibe as paginas selecionadas
                For i = firstPage To lastPage

                    content = builder.BuildStatementPage(Me.SearchKeyTextBox.Text, i)

                    'Vai imprimindo os dados
                    If Not Trim(content) = String.Empty Then AppHost.AppSession.PrintPreviewForm().AddPage(content, String.Empty, True, False)

                    AppSession.ProgressPopup.Update(-1, String.Empty, False)
                Next i

                builder = Nothing

                'Finaliza a exibicao da janela
                AppSession.ProgressPopup.Hide(True)

                ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.Manual, True, False, False, String.Empty, False)

            Case 9

                builder = New ReportBuilder3

                'Configuracao da impressao
                AppHost.AppSession.PrintPreviewForm().Initialize(NORRARA.Visual.ModosImpressao.Manual, True)

                'Faz a impressao dos dados
                AppSession.ProgressPopup.Show(lastPage - firstPage, String.Empty, String.Empty, True, True)

                'Exibe as paginas selecionadas
                For i = firstPage To lastPage

                    content = builder.BuildDetailedPage(Me.SearchKeyTextBox.Text, i)

                    'Vai imprimindo os dados
                    If Not Trim(content) = String.Empty Then AppHost.AppSession.PrintPreviewForm().AddPage(content, String.Empty, True, False)

                    AppSession.ProgressPopup.Update(-1, String.Empty, False)
                Next i

                builder = Nothing

                'Finaliza a exibicao da janela
                AppSession.ProgressPopup.Hide(True)

                ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.Manual, True, False, False, String.Empty, False)

            Case 10

                builder = New ReportBuilder3

                'Configuracao da impressao
                AppHost.AppSession.PrintPreviewForm().Initialize(NORRARA.Visual.ModosImpressao.Manual, True)

                'Faz a impressao dos dados
                AppSession.ProgressPopup.Show(lastPage - firstPage, String.Empty, String.Empty, True, True)

                'Exibe as paginas selecionadas
                For i = firstPage To lastPage

                    content = builder.BuildReceiptHtml(Me.SearchKeyTextBox.Text, i)

                    'Vai imprimindo os dados
                    If Not Trim(content) = String.Empty Then AppHost.AppSession.PrintPreviewForm().AddPage(content, String.Empty, True, False)

                    AppSession.ProgressPopup.Update(-1, String.Empty, False)
                Next i

                builder = Nothing

                'Finaliza a exibicao da janela
                AppSession.ProgressPopup.Hide(True)

                ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.Manual, True, False, False, String.Empty, False)

            ' Mode 99 uses BuildHtmlReport2 with the same page loop as the other modes.
            Case 99

                builder = New ReportBuilder3

                'Configuracao da impressao
                AppHost.AppSession.PrintPreviewForm().Initialize(NORRARA.Visual.ModosImpressao.Manual, True)

                'Faz a impressao dos dados
                AppSession.ProgressPopup.Show(lastPage - firstPage, String.Empty, String.Empty, True, True)

                'Exibe as paginas selecionadas
                For i = firstPage To lastPage

                    content = builder.BuildHtmlReport2(Me.SearchKeyTextBox.Text, i)

                    'Vai imprimindo os dados
                    If Not Trim(content) = String.Empty Then AppHost.AppSession.PrintPreviewForm().AddPage(content, String.Empty, True, False)

                    AppSession.ProgressPopup.Update(-1, String.Empty, False)
                Next i

                builder = Nothing

                'Finaliza a exibicao da janela
                AppSession.ProgressPopup.Hide(True)

                ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.Manual, True, False, False, String.Empty, False)

        End Select

        ' This runs after every mode, including modes with no Case, so the form is never left
        ' disabled after a normal pass.
        Me.Enabled = True

        builder = Nothing

        Me.BringToFront()
        NORRARA.Visual.Forms.Foco(Me, True, True)

    End Sub

    ''' <summary>
    ''' Output is switched to Preview for this one print. Afterwards it is set to Impressao, not to
    ''' whatever value it held before.
    ''' </summary>
    Private Sub OnPrintDirectClick(ByVal sender As Object, ByVal e As EventArgs)

        AppSession.OutputMode = NORRARA.Visual.TiposSaida.Preview

        'Realiza o preview
        PrintRecords(False)

        AppSession.OutputMode = NORRARA.Visual.TiposSaida.Impressao

    End Sub

#End Region

#Region "Funcoes/Sub's Publicas"

    ''' <summary>
    ''' This forwards to AddOrUpdateEntry with baseValue in the fourth position and amount in the
    ''' fifth, the reverse of this method's own parameter order. The other arguments are fixed empty
    ''' strings, zeros and True/False flags.
    ''' </summary>
    Public Sub RecalculateDocument(ByVal code As String, ByVal amount As Double, ByVal description As String, ByVal baseValue As Double)

        AddOrUpdateEntry(code, String.Empty, String.Empty, baseValue, amount, 0, description, String.Empty, String.Empty, 0, String.Empty, True, False)

    End Sub

#End Region

End Class
