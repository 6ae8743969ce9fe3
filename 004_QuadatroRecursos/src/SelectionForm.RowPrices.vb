' Adds per-row behaviour to the results grid of SelectionForm and ends with the QuoteLine
' structure. The grid is the shared state: each routine reads or writes cells by fixed column
' index and reaches the grid through GetResultsGrid. Several calculations also take the numeric
' value of the complement text box. Values are filled from database lookups: a stored amount in
' column 11, a CFOP code in column 21, price highlighting, and totals copied into text boxes.
' RecalculateRows is the common refresh after rows change. The import and expense routines remove
' matching rows before adding new ones, so products are not duplicated.
Imports System.Text
Imports System.Threading
Imports NORRARA.Arquivos
Imports NORRARA.Dados
Imports NORRARA.Formatacao
Imports NORRARA.Geral
Imports NORRARA.Numeros
Imports NORRARA.Visual
Imports NORRARA.Visual.Forms

Partial Public NotInheritable Class SelectionForm
    Inherits Form

    ''' <summary>
    ''' Writes column 11 from AccountingRules.ReadStoredAmount, using the regime text, the product
    ''' in column 0, column 9 and the complement text. The default of -1 covers every row, while a
    ''' non-negative startRow updates only that row. For example, with 3 rows and no argument, rows
    ''' 0 to 2 are written; with startRow = 2, only row 2 is written. The range of startRow is not
    ''' checked.
    ''' </summary>
    Private Sub RecalculateRows(Optional ByVal startRow As Integer = -1)

        Dim row As Integer
        Dim lastRow As Integer

        ' Without this guard, a given startRow would still be written on an empty grid.
        If Me.GetResultsGrid().Rows > 0 Then

            If startRow < 0 Then

                startRow = 0
                lastRow = Me.GetResultsGrid().Rows - 1

            Else

                lastRow = startRow

            End If

            For row = startRow To lastRow

                Me.GetResultsGrid().SetValue(row, 11, AccountingRules.ReadStoredAmount(Val(Me.GetRegimeTextBox().Text), Me.GetResultsGrid().TextMatrix(row, 0), ValEx(Me.GetResultsGrid().TextMatrix(row, 9)), Val(Me.GetComplementTextBox().Text)))

            Next

        End If

    End Sub

    ''' <summary>
    ''' Columns 2 and 4 become editable only for the two labels below, compared on the trimmed,
    ''' lowercased text of column 0. Every other product makes them read-only. The second label also
    ''' clears column 17.
    ''' </summary>
    Private Sub UpdateRowEditState(ByVal row As Integer)

        Select Case LCase(Trim(Me.GetResultsGrid().TextMatrix(row, 0)))
            Case "p.i.s."

                Me.GetResultsGrid().CellReadOnly(row, 2) = False
                Me.GetResultsGrid().CellReadOnly(row, 4) = False

            Case "c.o.f.i.n.s."

                Me.GetResultsGrid().CellReadOnly(row, 2) = False
                Me.GetResultsGrid().CellReadOnly(row, 4) = False
                Me.GetResultsGrid().TextMatrix(row, 17) = String.Empty

            Case Else

                Me.GetResultsGrid().CellReadOnly(row, 2) = True
                Me.GetResultsGrid().CellReadOnly(row, 4) = True

        End Select

    End Sub

    ''' <summary>
    ''' The col argument is not used. Nothing happens until the grid reports IsReady.
    ''' </summary>
    Private Sub RefreshRowEditState(ByVal row As Integer, ByVal col As Integer)

        If Me.GetResultsGrid().IsReady Then

            Me.UpdateRowEditState(row)

        End If

    End Sub

    ''' <summary>
    ''' Fills column 21 with the Comando_CFOP found for the row's regime and product. A regime of 0
    ''' falls back to column 19, and a blank product falls back to column 0.
    ''' </summary>
    Private Sub LookupRowPrice(ByVal row As Integer, ByVal regime As Integer, ByVal product As String)

        Dim sql As String
        Dim db As BaseDadosX
        Dim rs As Recordset = Nothing
        Dim cfop As Short
        Dim msg As String

        cfop = 0

        If regime = 0 Then

            regime = Val(Me.GetResultsGrid().TextMatrix(row, 19))

        End If

        ' Trim makes an all-space product count as blank, so the row's own product is used.
        If Trim(product) = String.Empty Then

            product = Me.GetResultsGrid().TextMatrix(row, 0)

        End If

        db = AppSession.GetDatabase()

        sql = "Select * From Txt_TabelasCFOP" & _
              " Where Cod_Regime_Tributario = " & regime & _
              "   and   (CPF_CNPJ      = ''" & _
              "    or    CPF_CNPJ      = '00000000000')" & _
              "   and   Produto        = '" & Replace(product, "'", "''") & "'"

        msg = String.Empty

        ' A result of zero or less means no rows or an error. Column 21 is then left untouched and
        ' msg is not shown.
        If db.TBExecutaSql(sql, rs, msg, False) <= 0 Then

            rs = Nothing

            Exit Sub

        End If

        ' With several matches, the loop keeps the last record whose TipoNota equals column 2, but
        ' stops early at the first one whose PrecoUnitario also equals column 7. For example, if
        ' records A (cfop 100, price 10) and B (cfop 200, price 12) both match the type and column
        ' 7 holds 12, the loop ends at B with 200. If column 7 holds 15, it still ends with 200 as
        ' the last match.
        If rs.RecordCount > 1 Then

            While Not rs.EOF

                If LCase(Trim(CStr(rs.Value("TipoNota")))) = LCase(Trim(Me.GetResultsGrid().TextMatrix(row, 2))) Then

                    ' CShort throws an OverflowException for values outside the Short range.
                    cfop = CShort(Val(rs.Value("Comando_CFOP")))

                    If ValEx(rs.Value("PrecoUnitario")) = ValEx(Me.GetResultsGrid().TextMatrix(row, 7)) Then

                        cfop = CShort(Val(rs.Value("Comando_CFOP")))

                        Exit While

                    End If

                End If

                rs.MoveNext()

            End While

        Else

            cfop = CShort(Val(rs.Value("Comando_CFOP")))

        End If

        rs = Nothing

        ' A code of zero or less, including the case where no TipoNota matched, is written as an
        ' empty cell rather than 0.
        Me.GetResultsGrid().SetValue(row, 21, If(cfop <= 0, String.Empty, CObj(cfop)))

    End Sub

    ''' <summary>
    ''' Runs only when the alert button's Tag evaluates to 1. It opens ReportForm3 in new-record
    ''' mode and then presets its category, filters and minimum value from this form.
    ''' </summary>
    Private Sub ShowSelectionDialog()

        If Val(Me.GetAlertButton().Tag) <> 1 Then

            Exit Sub

        End If

        If FormStateHelpers.ShowOrActivateForm(My.Forms.ReportForm3, False, False, True, True, "Nova SERIE-Filial", DialogMode.NewRecord, System.Windows.Forms.DialogResult.None) Then

            ' DoEvents lets pending window messages be processed after the form is shown and
            ' before its controls are changed.
            Application.DoEvents()

            My.Forms.ReportForm3.GetCategoryComboBox().SelectedIndex = 0
            My.Forms.ReportForm3.ResetFilters(True, True)

            My.Forms.ReportForm3.GetMinValueTextBox().Text = Me.GetComplementTextBox().Text

            Application.DoEvents()

            My.Forms.ReportForm3.RefreshLayout()

        End If

    End Sub

    ''' <summary>
    ''' Does nothing while IsLoading is set. Otherwise it makes two independent passes over all rows
    ''' and writes three totals, each formatted with 3 decimals.
    ''' </summary>
    Private Sub UpdateTotals()

        Dim rs As Recordset = Nothing

        If Me.IsLoading Then

            Exit Sub

        End If

        Dim row As Integer
        Dim msg As String
        Dim sumCost As Double
        Dim price As Double
        Dim externalDest As Double
        Dim internalDest As Double
        Dim internalOrig As Double
        Dim taxTotal As Double
        Dim sumPrice As Double

        sumCost = 0

        taxTotal = 0

        sumPrice = 0

        For row = 0 To Me.GetResultsGrid().Rows - 1

            msg = String.Empty

            ' The first pass multiplies Cad_Produto.PrecoCusto, looked up by Referencia equal to
            ' column 0, by the quantity in column 5. Rows with no matching product add nothing.
            If AppSession.GetDatabase().TBExecutaSql("Select * From Cad_Produto Where Referencia = '" & Replace(Me.GetResultsGrid().TextMatrix(row, 0), "'", "''") & "'", rs, msg, True) <= 0 Then

                Continue For

            End If

            price = CDbl(ValEx(rs.Value("PrecoCusto")))
            sumCost = sumCost + price * Val(Me.GetResultsGrid().TextMatrix(row, 5))

        Next

        rs = Nothing

        For row = 0 To Me.GetResultsGrid().Rows - 1

            msg = String.Empty

            ' The second pass finds the movement by the code in column 29 and uses column 33 as
            ' the quantity. For example, percentages of 50, 20 and 10 with a quantity of 100 add
            ' 0.5 × 0.2 × 0.1 × 100 = 1.0 to taxTotal.
            If AppSession.GetDatabase().TBExecutaSql("Select * From Fin_FichaMovimento Where CodLancto = '" & Replace(Me.GetResultsGrid().TextMatrix(row, 29), "'", "''") & "'", rs, msg, True) > 0 Then

                internalOrig = CDbl(ValEx(rs.Value("Front_Interno_Orig")))
                internalDest = CDbl(ValEx(rs.Value("Front_Interno_Dest")))
                externalDest = CDbl(ValEx(rs.Value("Front_Externo_Dest")))
                price = CDbl(ValEx(rs.Value("PrecoCusto")))

                taxTotal = taxTotal + internalOrig / 100 * (internalDest / 100) * (externalDest / 100) * Val(Me.GetResultsGrid().TextMatrix(row, 33))
                sumPrice = sumPrice + price * Val(Me.GetResultsGrid().TextMatrix(row, 33))

            End If

            rs = Nothing

        Next

        ' The contact box receives both cost sums, while the website box receives only the first
        ' pass's sum.
        Me.GetContactTextBox().Text = Formata_Numeros(sumCost + sumPrice, 3)
        Me.GetWebsiteTextBox().Text = Formata_Numeros(sumCost, 3)
        Me.GetTaxTotalTextBox().Text = Formata_Numeros(taxTotal, 3)

    End Sub

    ''' <summary>
    ''' Prints one label per copy for every Fin_RegistroOperacoes record of the current reference,
    ''' in Item order. It stops with a message if no text printer can be selected or no records
    ''' load.
    ''' </summary>
    Private Sub SendRecordsToServer()

        Dim rs As Recordset = Nothing

        If Not ReportHelper.SelectTextPrinter() Then

            NORRARA.Geral.MsgBox("Driver de replicação não instalado!", MsgBoxStyle.Exclamation)

            Exit Sub

        End If

        Dim db As BaseDadosX
        Dim printer As Printer2
        Dim copy As Short
        Dim copies As Short
        Dim sql As String
        Dim msg As String

        db = AppSession.GetDatabase()

        sql = "Select * From Fin_RegistroOperacoes" & _
              " Where CodLancto = " & Val(Me.GetReferenceTextBox().Text) & _
              " Order By Item"

        msg = String.Empty

        If db.TBExecutaSql(sql, rs, msg, True) <= 0 Then

            rs = Nothing

            NORRARA.Geral.MsgBox("Erro ao atualizar Registros de Entrada!", MsgBoxStyle.Exclamation)

            Exit Sub

        End If

        printer = New Printer2()

        printer.SetAutoFeed(ReportHelper.IsCompactPrint())
        printer.SetPrintSpeed(ReportHelper.GetPageLines())
        printer.SetDarknessLevel(ReportHelper.GetLeftMargin())
        ' The stored model number is cast to Printer2.PrinterModel, so it must match a value of
        ' that enumeration.
        printer.SetModel(CType(ReportHelper.GetRightMargin(), Printer2.PrinterModel))
        printer.SetInterfaceFromName(AppSession.DefaultPrinter.Port, ReportHelper.GetPrinterModel())

        While Not rs.EOF

            ' A NumCopias of zero or less prints nothing for that record, because the For loop
            ' does not run.
            copies = CShort(Val(rs.Value("NumCopias")))

            For copy = 1 To copies

                ' The first field is RegAtual, with " - " and the formatted CliEndereco1 appended
                ' only when that value is not blank. The customer code is used unless blank, in
                ' which case the name is used, and the document number is reduced to its digits.
                printer.PrintHeaderLabel(AppSession.Session.FieldValues.GetValue("RegAtual") & If(Trim(AppSession.Session.FieldValues.GetValue("CliEndereco1")) = String.Empty, String.Empty, " - " & Formata_CNPJ(AppSession.Session.FieldValues.GetValue("CliEndereco1"))), CStr(If(Trim(CStr(rs.Value("Cli_Codigo"))) = String.Empty, rs.Value("Cli_Nome"), rs.Value("Cli_Codigo"))), CStr(rs.Value("TipoNota")), So_Numeros(CStr(rs.Value("NumDoc"))))

                Application.DoEvents()

                ' Each label blocks the UI thread for one second, so n labels take at least n
                ' seconds. The DoEvents calls on either side keep the window repainting.
                Thread.Sleep(1000)

                Application.DoEvents()

            Next

            rs.MoveNext()

        End While

        printer = Nothing

    End Sub

    ''' <summary>
    ''' Opens the lookup dialog, which fills item.Text. A blank choice leaves the IBGE box
    ''' unchanged. Otherwise the box receives the TBLerCampoTabela result for the condition
    ''' Cod_Controle_Fornecedor equal to the numeric value of that text.
    ''' </summary>
    Private Sub PickItemFromLookup(ByVal sender As Object, ByVal e As EventArgs)

        Dim item As New ItemText(String.Empty, String.Empty, String.Empty)

        item.Text = String.Empty

        FormStateHelpers.ShowLookupDialog("F4/Pesquisa", item, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)

        If Trim(item.Text) <> String.Empty Then

            Me.GetIbgeCodeTextBox().Text = AppSession.GetDatabase().TBLerCampoTabela("RegAtual", "Referencia", "Cod_Controle_Fornecedor = " & Val(item.Text))

            item = Nothing

        End If

    End Sub

    ''' <summary>
    ''' An edition value of 9 disables and clears the detail box and disables its label. Any other
    ''' value, including text that Val reads as 0, enables both.
    ''' </summary>
    Private Sub ToggleDetailFields(ByVal sender As Object, ByVal e As EventArgs)

        If Val(Me.GetEditionCombo().Text) = 9 Then

            Me.GetDetailTextBox().Enabled = False
            Me.GetDetailTextBox().Text = String.Empty

            Me.SeventhLabel().Enabled = False

        Else

            Me.GetDetailTextBox().Enabled = True

            Me.SeventhLabel().Enabled = True

        End If

    End Sub

    ''' <summary>
    ''' Returns False when the row's price is below a reference price. With paintCell it also marks
    ''' the cell yellow, or restores the window colour. When the session field ECF is not 1, it
    ''' returns True and paints nothing.
    ''' </summary>
    Private Function ValidateRowPrice(ByVal row As Integer, ByVal useUnitPrice As Boolean, ByVal paintCell As Boolean, ByVal checkSaved As Boolean) As Boolean

        Dim col As Integer
        Dim savedPrice As Double
        Dim belowAverage As Boolean
        Dim price As Double

        ValidateRowPrice = True

        If Val(AppSession.Session.FieldValues.GetValue("ECF", "")) <> 1 Then

            Exit Function

        End If

        ' testa se item abaixo da media ponderada dos entradas
        ' do produto, apresenta no dg uma celula cor de fundo amarelo

        col = If(useUnitPrice, 7, 6)

        Dim product As String = Me.GetResultsGrid().TextMatrix(row, 0)

        belowAverage = False

        price = ValEx(Me.GetResultsGrid().TextMatrix(row, col))

        ' A price of zero or less is never flagged.
        If price > 0 Then

            Dim averagePrice As Double

            averagePrice = AccountingRules.GetPriceValue(product, Val(Me.GetComplementTextBox().Text), Me.GetActiveCheckBox().Checked, Val(ItemData(Me.GetFilterComboBox(), -1)), Me.GetPeriodDescription())

            savedPrice = 0

            ' With checkSaved, the price stored for this reference, product and one-based item
            ' (grid row + 1) is read from Fin_FichaMovimento.
            If checkSaved Then

                savedPrice = ValEx(AppSession.GetDatabase().TBLerCampoTabela(If(useUnitPrice, "PrecoUnitario", "PrecoCusto"), "Fin_FichaMovimento", "RegOperacao = " & Val(Me.GetReferenceTextBox().Text) & " and Item = " & row + 1 & " and Produto = '" & Replace(product, "'", "''") & "'"))

            End If

            ' A positive saved price takes precedence over the weighted average. For example, with
            ' a price of 8 and an average of 10, the row is flagged. With a saved price of 7, it
            ' is not flagged, because 7 < 8.
            belowAverage = (savedPrice > 0 AndAlso savedPrice > price) OrElse (savedPrice <= 0 AndAlso averagePrice > 0 AndAlso averagePrice > price)

        End If

        If paintCell Then

            If belowAverage Then

                ' The colour is assigned only when it differs from the current one.
                If Not Me.GetResultsGrid().CellBackColor(row, col).Equals(Color.Yellow) Then

                    Me.GetResultsGrid().CellBackColor(row, col) = Color.Yellow

                End If

            Else

                If Not Me.GetResultsGrid().CellBackColor(row, col).Equals(SystemColors.Window) Then

                    Me.GetResultsGrid().CellBackColor(row, col) = SystemColors.Window

                End If

            End If

        End If

        ValidateRowPrice = Not belowAverage

    End Function

    Private Sub UpdateLabelVisibility(ByVal sender As Object, ByVal e As System.EventArgs)

        Me.GetSearchTextBox().Visible = Not Trim(Me.GetSearchTextBox().Text).Equals(String.Empty)

    End Sub

    ''' <summary>
    ''' Choosing search by name makes the quick-search and file boxes read-only. Either way, both
    ''' boxes are cleared and all rows are recalculated.
    ''' </summary>
    Private Sub ResetEntryFields(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim isByName As Boolean

        isByName = Me.GetByNameRadio().Checked

        Me.GetQuickSearchBox().ReadOnly = isByName
        Me.GetQuickSearchBox().Text = String.Empty

        Me.GetFileTextBox().ReadOnly = isByName
        Me.GetFileTextBox().Text = String.Empty

        Me.RecalculateRows()

    End Sub

    ''' <summary>
    ''' Recalculates all rows only when search by name is not selected.
    ''' </summary>
    Private Sub RecalculateWhenUnchecked()

        If Not Me.GetByNameRadio().Checked Then

            Me.RecalculateRows()

        End If

    End Sub

    ''' <summary>
    ''' Uses the same rule as RecalculateWhenUnchecked.
    ''' </summary>
    Private Sub RecalculateOnLeave()

        If Not Me.GetByNameRadio().Checked Then

            Me.RecalculateRows()

        End If

    End Sub

    ''' <summary>
    ''' Opens RecordForm8, copies the remarks text into its product box and loads that record.
    ''' </summary>
    Public Sub OpenLinkedForm(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)

        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordForm8, False, False, True, True, "Nova UNIDADE", DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then

            My.Forms.RecordForm8.ProductBox().Text = Me.GetRemarksTextBox().Text

            My.Forms.RecordForm8.LoadRecord()

        End If

    End Sub

    ''' <summary>
    ''' After confirmation, the records of the current reference replace the grid rows that hold the
    ''' same products. It removes first in one pass, then rewinds with MoveFirst and adds in a
    ''' second pass.
    ''' </summary>
    Private Sub ImportRowsFromDatabase()

        Dim rs As Recordset = Nothing
        Dim db As BaseDadosX
        Dim sql As String
        Dim msg As String
        Dim index As Integer
        Dim newRow As Integer
        Dim foundRows() As Integer
        Dim foundRow As Integer

        If MsgBox_Pergunta("Confirma retorno de todos os itens para lançamentos ?", MsgBoxStyle.DefaultButton2) Then

            db = AppSession.GetDatabase()

            sql = "Select * From Fin_FichaMovimento Where CodLancto = " & Val(Me.GetReferenceTextBox().Text)

            msg = String.Empty

            If db.TBExecutaSql(sql, rs, msg, True) > 0 Then

                While Not rs.EOF

                    foundRows = Nothing
                    If Me.GetResultsGrid().FindRow(0, rs.ValueStr("Produto"), foundRows) Then

                        ' Found indices are removed from last to first. For example, with {1, 4},
                        ' row 4 goes before row 1; the reverse order would first shift old row 4
                        ' down to 3.
                        For index = foundRows.Length - 1 To 0 Step -1

                            foundRow = foundRows(index)

                            Me.GetResultsGrid().RemoveRow(foundRow)

                        Next

                    End If

                    rs.MoveNext()

                End While

                rs.MoveFirst()

                While Not rs.EOF

                    ' Each added row is then reloaded and recalculated on its own, so the other
                    ' rows keep their column 11 values.
                    newRow = Me.AddOrUpdateRow(rs.ValueStr("Produto"), rs.ValueStr("TipoNota"), rs.ValueStr("CodBarra"), 0,
                                               rs.ValueDouble("TipoNota", 9), 0, 0, 0, "Entrada",
                                               String.Empty, 0, False, True, String.Empty, String.Empty, 0, 0)

                    Me.ReloadRows(CShort(newRow))

                    Me.RecalculateRows(newRow)

                    rs.MoveNext()

                End While

            End If

            rs = Nothing

        End If

    End Sub

    ''' <summary>
    ''' Requires the stock-expense feature and a confirmation. It sums quantity × amount per expense
    ''' code over the approved products and writes one grid row per code, replacing any existing
    ''' rows for that code.
    ''' </summary>
    Private Sub GenerateReportFile()

        If Not AppSession.Session.FeatureFlags.IsStockExpenseEnabled() Then

            Exit Sub

        End If

        If Not MsgBox_Pergunta("Confirma obtenção de DESPESAS à Incorporar (Estoque) nos itens de entrada ?", MsgBoxStyle.DefaultButton2) Then

            Exit Sub

        End If

        Dim row As Integer
        Dim accountCode As String
        Dim expenseCode As String
        Dim expenses As New Dictionary(Of String, Decimal)
        Dim newRow As Integer
        Dim quantity As Decimal
        Dim errors As StringBuilder
        Dim product As String
        Dim stockAmount As Double

        errors = New StringBuilder()

        For row = 0 To Me.GetResultsGrid().Rows - 1

            product = Me.GetResultsGrid().TextMatrix(row, 0)

            If InstallmentData.GetApprovalStatus(product) <> InstallmentData.ApprovalStatus.Approved Then

                Continue For

            End If

            ' Rows without an account code, with an unknown expense code, or with an amount of
            ' zero or less are logged and skipped. The remaining rows are still processed.
            accountCode = InstallmentData.ReadRecordField(product)

            If accountCode = String.Empty Then

                errors.AppendLine("O produto " & product & " do Item " & row + 1 & " não possui Código de Contabilidade.")

                Continue For

            End If

            stockAmount = 0
            expenseCode = InstallmentData.ReadCodeAndAmount(accountCode, stockAmount)

            If expenseCode = String.Empty Then

                errors.AppendLine("O produto " & product & " do Item " & row + 1 & " está com o Código de Contabilidade " & accountCode & " inválido.")

                Continue For

            ElseIf stockAmount <= 0 Then

                errors.AppendLine("O produto " & product & " do Item " & row + 1 & " está com o Código de Contabilidade " & accountCode & " com valor menor ou igual à zero.")

                Continue For

            End If

            quantity = CDec(ValEx(Me.GetResultsGrid().TextMatrix(row, 5)))

            If Not expenses.ContainsKey(expenseCode) Then

                expenses.Add(expenseCode, 0)

            End If

            ' Rows that share an expense code accumulate into one total. For example, quantities 2
            ' and 3 with an amount of 1.5 give 7.5.
            expenses(expenseCode) += quantity * stockAmount

        Next

        If expenses.Count > 0 Then

            For Each entry As KeyValuePair(Of String, Decimal) In expenses

                ' All existing rows for every code are removed, bottom up and case-insensitively,
                ' before any row is added. As a result, the newly added rows are never removed.
                For row = Me.GetResultsGrid().Rows - 1 To 0 Step -1

                    If LCase(Me.GetResultsGrid().TextMatrix(row, 0)) = LCase(entry.Key) Then

                        Me.GetResultsGrid().RemoveRow(row)

                    End If

                Next

            Next

            For Each entry As KeyValuePair(Of String, Decimal) In expenses

                newRow = Me.GetResultsGrid().AddRow()

                Me.GetResultsGrid().TextMatrix(newRow, 0) = entry.Key

                ' Rules are applied before column 5 receives the summed quantity. RecalculateRow
                ' then processes the new row.
                Me.ApplyRowRules(newRow, 0, False)

                Me.GetResultsGrid().TextMatrix(newRow, 5) = CStr(entry.Value)

                Me.RecalculateRow(CShort(newRow))

            Next

            ' This final pass refreshes column 11 on every row, including the new ones.
            Me.RecalculateRows()

        End If

        expenses = Nothing

        ' The error report does not undo the rows already written. The errors go to a new
        ' temporary .log file, which is then opened through ExecutarBAT with a hidden console.
        If errors.Length > 0 Then

            NORRARA.Geral.MsgBox("Atenção, ocorreram erros durante o processo de obtenção das Despesas a serem incorporadas ao Estoque." & vbCrLf & vbCrLf & _
                              "Favor verificar relatório gerado e regularizar as pendências antes de continuar o processo!",
                              MsgBoxStyle.Exclamation)

            Dim logFile As String
            logFile = RetornaNovoArquivoTemp(String.Empty, "log", False)

            If GravarArquivoTexto(logFile, errors.ToString, False, True) Then

                ExecutarBAT(logFile, String.Empty, 0, 0, String.Empty, String.Empty, Nothing, ModoConsoleExec.Oculto)

            End If

        Else

            NORRARA.Geral.MsgBox("Valores obtidos com sucesso para incorporação ao Estoque.", MsgBoxStyle.Information)

        End If

        errors = Nothing

    End Sub

End Class

''' <summary>
''' A plain value type for a quote line. GetSubtotal returns only Quantity × UnitPrice, for example
''' 3 × 2.50 = 7.50, and neither Discount nor TaxRate enters it. An out-of-range Decimal product
''' throws an OverflowException.
''' </summary>
Public Structure QuoteLine

    Public IsActive As Boolean
    Public Description As String
    Public Quantity As Decimal
    Public UnitPrice As Decimal
    Public Discount As Decimal
    Public TaxRate As Decimal

    Public Function GetSubtotal() As Decimal

        Return Quantity * UnitPrice

    End Function

End Structure
