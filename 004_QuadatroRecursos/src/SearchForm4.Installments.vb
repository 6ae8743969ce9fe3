' Adapts the form's fields to the chosen payment form, fills ResultGrid with due dates and
' amounts, and loads chosen database records into GridColumns as entries. Due dates come either
' from a day the user types (GenerateDueDates) or from an InstallmentPlan built from the form's
' totals (SaveInstallment). The two import routines load records into a hidden selection form, let
' the user confirm the marked rows, pass each accepted row to AddOrUpdateEntry, and finish with
' RecalculateTotals. The bulk routines clear _recalcEnabled while they write to the grids and
' restore its earlier value afterwards, so recalculation is not set off by every cell write.
Imports NORRARA.Dados
Imports NORRARA.Formatacao
Imports NORRARA

Partial Public NotInheritable Class SearchForm4
    Inherits Form

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' DEFINIÇÕES INICIAIS
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    Private Sub UpdateLayoutForCount(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Label2 text is reset before the Select so that only case 9 ends up with its alternative
        ' caption; every other case keeps this default.
        Label2.Text = StringResources.GetCachedString(1277101406)
        ' Forma de pagamento
        Select Case Val(cboFormPag.Text)
            ' Val reads only the leading number of the combo text, so an item such as "8 - ..."
            ' selects case 8, and text with no leading digits gives 0 and falls to Case Else.
            Case 8
                ' Cases 8, 3, 2 and 1 build the same layout and differ only in Label3's caption:
                ' both text boxes are shown, while the date picker and the dates group are hidden
                ' and the picker is reset.
                Label3.Text = StringResources.GetCachedString(1277105135)
                Label3.Visible = True
                VisualTextBox2.Visible = True
                Label2.Visible = True
                VisualTextBox7.Visible = True
                Label1.Visible = False
                dtDataV.Visible = False
                dtDataV.Value = #1/1/1753#
                GroupBoxDates.Visible = False
            ' Case 9 shows the date picker but keeps its current value, unlike the other cases
            ' that hide or reset it, and it swaps Label2 to the alternative caption.
            Case 9
                Label3.Text = StringResources.GetCachedString(1277105109)
                Label3.Visible = True
                VisualTextBox2.Visible = True
                Label2.Visible = True
                VisualTextBox7.Visible = True
                Label1.Visible = True
                dtDataV.Visible = True
                Label2.Text = StringResources.GetCachedString(1276916672)
                GroupBoxDates.Visible = False
            Case 3
                Label3.Text = StringResources.GetCachedString(1277104899)
                Label3.Visible = True
                VisualTextBox2.Visible = True
                Label2.Visible = True
                VisualTextBox7.Visible = True
                Label1.Visible = False
                dtDataV.Visible = False
                dtDataV.Value = #1/1/1753#
                GroupBoxDates.Visible = False
            Case 2
                Label3.Text = StringResources.GetCachedString(1277104997)
                Label3.Visible = True
                VisualTextBox2.Visible = True
                Label2.Visible = True
                VisualTextBox7.Visible = True
                Label1.Visible = False
                dtDataV.Visible = False
                dtDataV.Value = #1/1/1753#
                GroupBoxDates.Visible = False
            Case 1
                Label3.Text = StringResources.GetCachedString(1277104973)
                Label3.Visible = True
                VisualTextBox2.Visible = True
                Label2.Visible = True
                VisualTextBox7.Visible = True
                Label1.Visible = False
                dtDataV.Visible = False
                dtDataV.Value = #1/1/1753#
                GroupBoxDates.Visible = False
            ' Case 7 is the only case that shows GroupBoxDates; the picker is shown but reset to
            ' the fixed date.
            Case 7
                Label3.Text = StringResources.GetCachedString(1277104315)
                Label3.Visible = True
                VisualTextBox2.Visible = True
                Label2.Visible = True
                VisualTextBox7.Visible = True
                Label1.Visible = True
                dtDataV.Visible = True
                dtDataV.Value = #1/1/1753#
                GroupBoxDates.Visible = True
            ' Any value not listed hides every optional field and also empties both text boxes, so
            ' values typed under an earlier payment form are not carried over.
            Case Else
                Label3.Visible = False
                VisualTextBox2.Visible = False
                VisualTextBox2.Text = String.Empty
                Label2.Visible = False
                VisualTextBox7.Visible = False
                VisualTextBox7.Text = String.Empty
                Label1.Visible = False
                dtDataV.Visible = False
                dtDataV.Value = #1/1/1753#
                GroupBoxDates.Visible = False
        End Select
        ' Monta visualização
        UpdateColumnVisibility()
    End Sub

    ''' <summary>
    ''' Both check boxes recalculate the totals with the same argument True, so their handlers
    ''' behave identically.
    ''' </summary>
    Private Sub OnMonthlyChecked(ByVal sender As Object, ByVal e As System.EventArgs)
        RecalculateTotals(True)
    End Sub

    Private Sub OnFixedChecked(ByVal sender As Object, ByVal e As System.EventArgs)
        RecalculateTotals(True)
    End Sub


    ''' <summary>
    ''' Shows a two-item popup over ExportButton and starts due-date generation, either from the
    ''' current month or from the next one.
    ''' </summary>
    Private Sub ShowOptionsMenu(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Cria um objeto de menu popup com nomes e códigos
        Dim menu As New NORRARA.Visual.PopUpMenu() With {.Title = StringResources.GetCachedString(1277104284)}
        With menu
            .AddMenu(StringResources.GetCachedString(1277104383), StringResources.GetCachedString(1277104171), , , True, True)
            .AddMenu(StringResources.GetCachedString(1277104189), StringResources.GetCachedString(1277104199), , , True, True)
        End With

        ' Trabalha a data
        ' ----------------------------------------------------------------
        Select Case LCase(Trim(menu.ShowPopupMenu(ExportButton)))
            ' The popup result is trimmed and lowercased before being compared with each item's
            ' code; closing the menu without a choice matches neither case and nothing happens.
            Case StringResources.GetCachedString(1277104171)
                GenerateDueDates(False)
            Case StringResources.GetCachedString(1277104199)
                GenerateDueDates(True)
        End Select
    End Sub

    ''' <summary>
    ''' Writes a due date into column 0 of every ResultGrid row, one month apart, on the day of the
    ''' month the user types.
    ''' </summary>
    Private Sub GenerateDueDates(ByVal startNextMonth As Boolean)

        ' Mês
        If ResultGrid.Rows <= 0 Then Geral.MsgBox(StringResources.GetCachedString(1277104548), MsgBoxStyle.Exclamation, String.Empty) : Exit Sub

        ' Starting from an empty string makes Val return 0, so the loop always runs at least once
        ' and asks for the day.
        Dim dayText As String = ""
        ' Pega o dia de vencimento
        Do While Val(dayText) <= 0 Or Val(dayText) > 28
            ' Cancelling the input dialog leaves the routine without touching the grid; an
            ' out-of-range entry shows a warning and asks again.
            If Not NORRARA.Visual.Forms.Digitar(StringResources.GetCachedString(1277104543), StringResources.GetCachedString(1277104586), dayText, 2) Then Exit Sub
            If Val(dayText) <= 0 Or Val(dayText) > 28 Then Geral.MsgBox(StringResources.GetCachedString(1277104419), MsgBoxStyle.Exclamation, String.Empty)
        Loop
        If Not startNextMonth Then
            ' Even when the current month was requested, a day that has already been reached today
            ' moves the start to next month. Example: today is the 20th and the user types 10, so
            ' row 0 gets next month's 10th instead of a date already due.
            If Microsoft.VisualBasic.DateAndTime.Day(Today) >= Val(dayText) Then startNextMonth = True
        End If

        ' Executa
        Me.Enabled = False
        NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor)
        Dim dueDate As Date
        Dim row As Int16
        ' Months are counted from DatePicker, not from today. With startNextMonth, row n gets
        ' DatePicker plus n+1 months; otherwise row 0 keeps DatePicker's month and row n gets plus
        ' n months.
        For row = 0 To ResultGrid.Rows - 1
            If startNextMonth = True Then
                dueDate = DateAdd(DateInterval.Month, row + 1, DatePicker.Value)
            Else
                If row = 0 Then
                    dueDate = DatePicker.Value
                Else
                    dueDate = DateAdd(DateInterval.Month, row, DatePicker.Value)
                End If
            End If
            ' The date is built from the day, month and year numbers, whatever the current
            ' culture's date order. Because the day is 1 to 28, the date exists in every month.
            dueDate = DateSerial(Year(dueDate), Month(dueDate), CInt(Val(dayText)))
            ' Example: DatePicker is 15 March, day 10, current month kept and today before the
            ' 10th; rows 0, 1 and 2 receive 10 March, 10 April and 10 May.
            ResultGrid.SetValue(row, 0, Formata_Data(dueDate))
        Next
        Me.Enabled = True
        NORRARA.Visual.Forms.Cursor()

    End Sub


    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' VALIDA QUANTIAS
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub OnRefreshClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Clicking refresh only reruns the quantity calculation.
        RecalculateQuantity()
    End Sub

    ''' <summary>
    ''' Returns the interest value rounded to two decimals, or 0 when the combo's leading number is
    ''' 6. Example: if ValEx reads 12.347 from the box, the result is 12.35.
    ''' </summary>
    Private Function GetInterestValue() As Double
        If Val(PageSizeCombo.Text) = 6 Then
            GetInterestValue = 0
        Else
            GetInterestValue = Math.Round(Numeros.ValEx(VisualTextBox19.Text), 2)
        End If
    End Function


    ' Gera os recibos e as datas de vencimento
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Sub SaveInstallment(ByRef code As Int32)
        ' The recalculation flag is saved so it can be put back after the grid is filled.
        Dim previousState As Boolean = _recalcEnabled

        Dim plan As New InstallmentPlan
        plan.SetStartDate(DatePicker.Value)                                   ' 1 - data de vencimento

        ' The plan is split from the gross value minus interest and minus the entry value, each
        ' only when its box is checked. Both amounts are added back to the first row below.
        ' Example: 1000 gross, 30 interest, 100 entry gives a plan total of 870; if the plan
        ' yields three amounts of 290, row 0 shows 420 and the others 290.
        plan.SetTotal(Numeros.ValEx(PageSizeTextBox.Text) - If(SelectAllBox.Checked, GetInterestValue(), 0) - If(ShowHiddenBox.Checked, Numeros.ValEx(VisualTextBox13.Text), 0)) '2 - valor bruto
        plan.SetCode(code)

        ' When the plan is not found in the registry nothing is written and no message is shown.
        If Not plan.ExistsInRegistry() Then plan = Nothing : Exit Sub
        Dim comboIndex, row As Int16

        ' With chkDivTot unchecked the plan is built and checked but the grid is left as it is.
        If chkDivTot.Checked = True Then
            ' Pega se esta querendo gerar automático
            If SortCombo.Items.Count < plan.InstallmentCount() Then
                ' Esta tentando selecionar uma quantidade de recibos que não tem
                Geral.MsgBox(StringResources.GetCachedString(1277104406), MsgBoxStyle.Exclamation, String.Empty)
                Visual.Forms.Foco(SortCombo, True, True)
                Exit Sub
            End If
            ' The combo is moved to the item matching the plan's installment count, and
            ' OnGridRefresh is called by hand only when the index actually changes.
            comboIndex = NORRARA.Visual.Forms.LocalizaItemCombo(SortCombo, plan.InstallmentCount())
            If SortCombo.SelectedIndex <> comboIndex Then SortCombo.SelectedIndex = comboIndex : OnGridRefresh(SortCombo, New System.EventArgs)

            ' Coloca recibos
            Me.Enabled = False
            NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor)
            _recalcEnabled = False ' impede de limpar toda vez
            ' Rows are filled only when the combo's leading number is positive; the loop runs over
            ' the plan's items, writing each due date to column 0 and each amount to column 3.
            If Val(SortCombo.Text) > 0 Then
                For row = 0 To CShort(plan.CountItems() - 1)
                    ResultGrid.SetValue(row, 0, Formata_Data(plan.GetInstallment(row).GetDueDate()))
                    Dim interestValue, entryValue As Double
                    ' Interest and entry value go to row 0 only, matching their subtraction from
                    ' the total before the split.
                    interestValue = If(SelectAllBox.Checked, If(row = 0, GetInterestValue(), 0), 0)
                    entryValue = If(ShowHiddenBox.Checked, If(row = 0, Numeros.ValEx(VisualTextBox13.Text), 0), 0)

                    ResultGrid.SetValue(row, 3, plan.GetInstallment(row).GetAmount() + interestValue + entryValue)
                Next
            End If
            plan = Nothing
            Me.Enabled = True
            NORRARA.Visual.Forms.Cursor()
            ' The saved flag is restored rather than set to True, so a caller that had
            ' recalculation off keeps it off.
            _recalcEnabled = previousState

            ' Limpa os detalhes dos serviços
            ResultGrid.Visible = True
            ResultsLabel.Visible = False
            ' After the grid is shown the percentages are refreshed to match the new amounts.
            RefreshPercentages()
        End If
    End Sub


    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' LIMPA CAMPOS EXTRAS
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub ClearNotes()
        ' Blanks column 17 on every GridColumns row, with the wait cursor set on this form for the
        ' duration.
        NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, Me)
        Dim row As Integer
        For row = 0 To GridColumns.Rows - 1
            GridColumns.SetValue(row, 17, String.Empty)
        Next
        NORRARA.Visual.Forms.Cursor(Nothing, Me)
    End Sub


    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Faz o lançamento dos créditos automaticamente
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub ImportSelectedRecords()
        ' The import needs an existing record for the number typed in NotesTextBox; otherwise the
        ' user is warned and focus returns to that box with its text selected.
        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(NotesTextBox.Text)) Then
            Geral.MsgBox(StringResources.GetCachedString(1276825518), MsgBoxStyle.Exclamation, String.Empty)
            Visual.Forms.Foco(NotesTextBox, True, True)
            NotesTextBox.SelectAll()
            Exit Sub
        End If

        Dim previousState As Boolean = _recalcEnabled
        ' This setting, when it reads 1, adds an extra fragment to the selection query.
        Dim monthly As Boolean = Val(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1277107893))) = 1

        ' Solicita os recibos a serem baixados
        Dim selector As New Visual.Telas.frmSelecionar
        selector.Hide()
        Dim flag As Boolean
        Dim database As BaseDadosX = AppSession.GetDatabase()
        ' The selector loads the query result itself; the database object passed in is stored back
        ' into the session afterwards.
        flag = selector.PassarSQL(database, StringResources.GetCachedString(1277107844) & If(monthly = True, StringResources.GetCachedString(1277108031), String.Empty) & StringResources.GetCachedString(1277107426) & Val(NotesTextBox.Text) & _
                StringResources.GetCachedString(1277107598) & Val(NotesTextBox.Text) & StringResources.GetCachedString(1277107706) & AppSession.GetDatabase().CDataDB(DatePicker.Value, True) & StringResources.GetCachedString(1277107677), False)
        AppSession.SetDatabase(database)
        If Not flag Then
            Geral.MsgBox(StringResources.GetCachedString(1277106816), MsgBoxStyle.Exclamation, String.Empty)
            selector = Nothing : Exit Sub
        End If

        selector.ConfiguraForm(StringResources.GetCachedString(1277106743), StringResources.GetCachedString(1277106710), , True)
        ' Column 6 gets four decimals and the grid is made editable so the user can change values
        ' before confirming; all rows start marked.
        selector.GridSelecao.ColDecimals(6) = 4
        selector.GridSelecao.ReadOnly = False
        selector.cmdMarcarTodos_Click(Nothing, Nothing)

        ' Verifica a marcação
        selector.ShowDialog(Me)
        ' Closing the selection form without confirming disposes it and leaves GridColumns
        ' untouched.
        If Not selector.Ok Then selector.Dispose() : selector = Nothing : Exit Sub


        ' Gera a baixa
        _recalcEnabled = False
        Me.Enabled = False
        NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor)
        Dim row As Integer
        ' The progress bar is sized for two passes over every selector row, since each pass
        ' advances it once per row.
        AppSession.ProgressPopup.Show(selector.TotalLinhas * 2, String.Empty, String.Empty, True, True)
        GridColumns.AutoRedraw = False
        AllowEdit = True

        ' Obtém se é possível considerar baixa com forma de pagamento
        If Val(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1277107152))) = 1 Then flag = True Else flag = False

        ' Verifica se tem algum lançamento
        ' ----------------------------------------------------------------
        Dim ok As Boolean = False ' Se tem lançamento
        ' If any existing row has 1 in column 1, the rows are kept and appended to; otherwise the
        ' grid is emptied before the import.
        For row = GridColumns.Rows - 1 To 0 Step -1
            If Val(GridColumns.TextMatrix(row, 1)) = 1 Then ok = True : flag = False : Exit For
        Next
        ' Apaga o que tem na tabela
        If Not ok Then GridColumns.ClearRows()

        Dim pass As Int16
        ' Pass 1 adds marked rows whose column 7 equals column 6, and pass 0 adds the rest, so
        ' matching rows always come first. Example: a row with 50 and 50 goes in pass 1; a row
        ' with 50 and 20 goes in pass 0. Rows whose column 7 is zero or less are skipped in both
        ' passes.
        For pass = 1 To 0 Step -1
            For row = 0 To selector.TotalLinhas - 1
                If selector.LinhaMarcada(row) = True Then
                    If Numeros.ValEx(ReportHelper.FormatUnitCell(selector.DadosSelecao(row, 7), String.Empty, True)) > 0 Then
                        ok = True
                        If Numeros.ValEx(ReportHelper.FormatUnitCell(selector.DadosSelecao(row, 7), String.Empty, True)) <> Numeros.ValEx(ReportHelper.FormatUnitCell(selector.DadosSelecao(row, 6), String.Empty, True)) Then ok = False
                        If (ok And pass = 1) Or (Not ok And pass = 0) Then
                            ' Coloca lançamento auto no bd
                            AddOrUpdateEntry(selector.DadosSelecao(row, 4), _
                                        selector.DadosSelecao(row, 5), _
                                        selector.DadosSelecao(row, 8), _
                                        Numeros.ValEx(ReportHelper.FormatQuantityCell(selector.DadosSelecao(row, 9), String.Empty, True)), _
                                        Numeros.ValEx(ReportHelper.FormatUnitCell(selector.DadosSelecao(row, 7), String.Empty, True)), _
                                        Numeros.ValEx(selector.DadosSelecao(row, 13)), _
                                        Val(selector.DadosSelecao(row, 1)) & StringResources.GetCachedString(1276649005) & Val(selector.DadosSelecao(row, 10)), _
                                        selector.DadosSelecao(row, 11), _
                                        selector.DadosSelecao(row, 15), _
                                        Numeros.ValEx(selector.DadosSelecao(row, 12)), _
                                        selector.DadosSelecao(row, 14), _
                                        flag And ok, _
                                        False)
                        End If
                    End If
                End If
                ' The progress bar advances for every row, marked or not, so it reaches its full
                ' count of two passes.
                AppSession.ProgressPopup.Update(-1, String.Empty, False)
            Next
        Next

        ' Seta coisas
        AllowEdit = False
        ' Totals are recalculated once, after all entries are in, with the recalculation flag
        ' still off.
        RecalculateTotals(False)
        GridColumns.AutoRedraw = True
        selector.Dispose() : selector = Nothing ' Libera tabela
        AppSession.ProgressPopup.Hide(True)
        NORRARA.Visual.Forms.Cursor()
        Me.Enabled = True
        _recalcEnabled = previousState ' Status inicial
        Geral.MsgBox(StringResources.GetCachedString(1277106999), MsgBoxStyle.Information, String.Empty)
        NORRARA.Visual.Forms.Cursor()
        Me.Enabled = True
        Me.BringToFront()
        Me.Select()

    End Sub


    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Faz o lançamento dos créditos automaticamente
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub ImportRecordsWithoutPrompt()
        ' Same existence check on NotesTextBox as the other import.
        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(NotesTextBox.Text)) Then
            Geral.MsgBox(StringResources.GetCachedString(1276825518), MsgBoxStyle.Exclamation, String.Empty)
            Visual.Forms.Foco(NotesTextBox, True, True)
            NotesTextBox.SelectAll()
            Exit Sub
        End If

        Dim previousState As Boolean = _recalcEnabled
        ' Solicita os recibos a serem baixados
        Dim selector As New Visual.Telas.frmSelecionar
        selector.Hide()
        Dim loaded As Boolean
        Dim database As BaseDadosX = AppSession.GetDatabase()
        ' This query has no optional fragment and the selection grid keeps its default
        ' configuration.
        loaded = selector.PassarSQL(database, StringResources.GetCachedString(1277107044) & Val(NotesTextBox.Text) & StringResources.GetCachedString(1277106193), False)
        AppSession.SetDatabase(database)
        If Not loaded Then
            Geral.MsgBox(StringResources.GetCachedString(1277106637), MsgBoxStyle.Exclamation, String.Empty)
            selector = Nothing : Exit Sub
        End If

        selector.ConfiguraForm(StringResources.GetCachedString(1277106550), StringResources.GetCachedString(1277106517), , True)
        selector.cmdMarcarTodos_Click(Nothing, Nothing)

        ' Verifica a marcação
        selector.ShowDialog(Me)
        If Not selector.Ok Then selector.Dispose() : selector = Nothing : Exit Sub

        ' Gera a baixa
        _recalcEnabled = False
        Me.Enabled = False
        NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor)
        Dim row As Integer
        AppSession.ProgressPopup.Show(selector.TotalLinhas * 2, String.Empty, String.Empty, True, True)
        GridColumns.AutoRedraw = False
        AllowEdit = True

        ' Verifica se tem algum lançamento
        ' ----------------------------------------------------------------
        Dim ok As Boolean = False ' Se tem lançamento
        ' flag keeps its default False and is only ever set to False, so the last-but-one argument
        ' passed to AddOrUpdateEntry is always False here.
        Dim flag As Boolean
        For row = GridColumns.Rows - 1 To 0 Step -1
            If Val(GridColumns.TextMatrix(row, 1)) = 1 Then ok = True : flag = False : Exit For
        Next
        ' Apaga o que tem na tabela
        If Not ok Then
            ' Unlike the other import, the user is asked before the existing rows are removed;
            ' answering no keeps them and the new entries are appended.
            If Geral.MsgBox_Pergunta(StringResources.GetCachedString(1277109787)) Then GridColumns.ClearRows()
        End If

        ' Começa o desconto
        Dim pass As Int16
        ' Because ok is set to True just before the test, every marked row with a positive value
        ' in column 5 is added in pass 1; pass 0 adds nothing and only advances the progress bar.
        For pass = 1 To 0 Step -1
            For row = 0 To selector.TotalLinhas - 1
                If selector.LinhaMarcada(row) = True Then
                    ' Se tiver valor da mensalidade efetua os demais valores
                    If Numeros.ValEx(ReportHelper.FormatUnitCell(selector.DadosSelecao(row, 5), String.Empty, True)) > 0 Then
                        ok = True
                        If (ok And pass = 1) Or (Not ok And pass = 0) Then
                            ' Coloca lançamento auto no bd
                            AddOrUpdateEntry(selector.DadosSelecao(row, 1), _
                                        selector.DadosSelecao(row, 2), _
                                        selector.DadosSelecao(row, 3), 0, _
                                        Numeros.ValEx(ReportHelper.FormatUnitCell(selector.DadosSelecao(row, 5), String.Empty, True)), 0, String.Empty, String.Empty, String.Empty, 0, String.Empty, flag And ok, _
                                        False)
                        End If
                    End If
                End If
                AppSession.ProgressPopup.Update(-1, String.Empty, False)
            Next
        Next

        ' Seta coisas
        AllowEdit = False
        ' Totals are recalculated once after the loop, and only then are redraw and the saved
        ' recalculation flag restored.
        RecalculateTotals(False)
        GridColumns.AutoRedraw = True
        selector.Dispose() : selector = Nothing ' Libera tabela
        AppSession.ProgressPopup.Hide(True)
        NORRARA.Visual.Forms.Cursor()
        Me.Enabled = True
        _recalcEnabled = previousState ' Status inicial
        Geral.MsgBox(StringResources.GetCachedString(1277110154), MsgBoxStyle.Information, String.Empty)
        NORRARA.Visual.Forms.Cursor()
        Me.Enabled = True

    End Sub


    ''' <summary>
    ''' When the box is unchecked it is checked and unchecked again, leaving it unchecked so that
    ''' only the side effects of those two assignments remain; when it is already checked, totals
    ''' are recalculated directly.
    ''' </summary>
    Private Sub ToggleCheckAll()
        If VisualCheckBox2.Checked = False Then
            VisualCheckBox2.Checked = True
            VisualCheckBox2.Checked = False
        Else
            RecalculateTotals(True)
        End If
    End Sub


    ''' <summary>
    ''' The check stops early when a record already exists for the search key and value. Single
    ''' quotes in the key are doubled so the text stays a valid SQL string literal.
    ''' </summary>
    Private Sub ShowBillingSummary(ByVal sender As Object, ByVal e As System.EventArgs)
        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276870961) & Replace(SearchKeyTextBox.Text, "'", "''") & StringResources.GetCachedString(1276870915) & Val(ValueTextBox.Text)) Then
            Geral.MsgBox(StringResources.GetCachedString(1277110270), MsgBoxStyle.Information, String.Empty)
            Exit Sub
        End If

        ' Valida
        Dim code As String = CodeTextBox.Text
        Dim message As String
        Dim flag As Boolean = False
        ' BuildCarLabelList returns the text to report for the code, trimmed here; an empty result
        ' shows a different message and no list.
        message = Trim(BuildCarLabelList(code, flag))

        If message = String.Empty Then
            Geral.MsgBox(StringResources.GetCachedString(1277110028), MsgBoxStyle.Information, String.Empty)
            Exit Sub
        End If

        ' Emite mensagem de erro caso não seja possível validar
        Geral.MsgBox(StringResources.GetCachedString(1277110140) & message, MsgBoxStyle.Information, String.Empty)

    End Sub

End Class
