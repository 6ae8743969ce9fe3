' Handles the form's result grid: when a row's code changes it fills the row from the product,
' price, technical-sheet and maintenance-type tables, and it recomputes per-row amounts,
' percentages and the form totals. It also opens lookup and editor dialogs from grid buttons and
' menus, and sends marked integration movements into the shared item-selection form. A column 0
' change flows from the grid Change event into LoadRowDetails, then RecalculateAmounts,
' RecalculatePercent and RecalculateTotals. The _isDirty field is a shared guard: while it is
' True, RecalculateAmounts and RecalculatePercent return at once.
Partial Public NotInheritable Class RecordMaintenanceForm3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs as a fixed sequence that can stop at any step: empty grid, refused access, unconfirmed
    ''' refresh, failed query, cancelled selection or cancelled batch prompt. Each stop ends the
    ''' method before the form is disabled. The marked rows are then loaded into the shared
    ''' ItemSelectionForm, which is shown last.
    ''' </summary>
    Private Sub ImportSelectedItems(ByVal sender As Object, ByVal e As System.EventArgs)

        On Error GoTo ErrorHandler

        Dim index As Integer
        Dim selector As NORRARA.Visual.Telas.frmSelecionar
        Dim batchNumber As String = String.Empty

        ' With no grid rows there is nothing to export, so no access check or save is attempted.
        If Me.ResultGrid.Rows <= 0 Then Exit Sub
        If Not AccessControl.CheckAccess(StringResources.GetCachedString(1276646449), StringResources.GetCachedString(1276644140), DialogMode.Normal, True, String.Empty, False) Then Exit Sub

        ' IsLoading is held True only for the duration of the save call and reset straight after.
        IsLoading = True
        Me.SaveRecord(Me.GetSaveButton, New System.EventArgs)
        IsLoading = False

        If Not ConfirmRefresh Then Exit Sub

        ' The selector is created hidden and only shown as a modal dialog once its query has
        ' loaded.
        selector = New NORRARA.Visual.Telas.frmSelecionar
        selector.Hide()

        Dim database As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        ' The branch filter takes Val of BranchBox, so non-numeric text such as "abc" becomes 0.
        Dim loaded As Boolean = selector.PassarSQL(database, "Select imo.IDMovimento as Codigo, mov.Movimento as Natureza, " &
                                        "imo.DataMovimento as Data, imo.Historico as Historico, imo.Valor as Valor, " &
                                        "imo.IDMovimentoAnterior as Documento from IntegracaoMovimentosOperacionais imo LEFT OUTER JOIN Movimentos mov ON " &
                                        "imo.IDNaturezaFinanceira = mov.Codigo " &
                                        "where imo.IDMovimento = " & Val(Me.BranchBox.Text) & StringResources.GetCachedString(1276134438), False)
        ' The database object obtained above is written back to the session once the selector
        ' query has run.
        AppSession.SetDatabase(database)

        If Not loaded Then
            NORRARA.Geral.MsgBox("Erro ao verificar integração de movimentos operacionais!", MsgBoxStyle.Exclamation, String.Empty)
            selector = Nothing
            Return
        End If

        selector.ConfiguraForm("Selecionar os movimentos operacionais que serão marcados como integrado.", "", False, True)
        ' All loaded rows are pre-marked, so the user unticks the ones to leave out rather than
        ' ticking each one.
        selector.cmdMarcarTodos_Click(Nothing, Nothing)
        selector.ShowDialog()

        If Not selector.Ok Then
            selector = Nothing
            Exit Sub
        End If

        ' The batch number is limited to 10 characters. Below it is passed through Val, so "12A"
        ' becomes 12.
        If Not NORRARA.Visual.Forms.Digitar("Número do lote de integração ?",
                                         "Para quais movimentos financeiros ou devoluções?",
                                         batchNumber, 10, NORRARA.Visual.TiposDados.Alfanumericos, False, String.Empty) Then
            selector = Nothing
            Exit Sub
        End If

        ' The form stays disabled from here until the end, and the error handler also re-enables
        ' it.
        Me.Enabled = False
        NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor)

        Dim selection As NORRARA.Visual.Telas.frmSelecionar = selector

        ' Prepares the target form in order: initialize, set the responsible code, start a new
        ' code, then set the batch number and today's date before the lookup dialog fills its text
        ' boxes 03 and 02.
        AppHost.AppSession.ItemSelectionForm.Initialize(False)
        AppHost.AppSession.ItemSelectionForm.GetVisualTextBox01.Text = Me.ResponsibleBox.Text
        AppHost.AppSession.ItemSelectionForm.OnNewCodeClick(Nothing, New System.EventArgs)
        AppHost.AppSession.ItemSelectionForm.GetVisualTextBox05.Text = Val(batchNumber)
        AppHost.AppSession.ItemSelectionForm.GetDatePicker01.Value = Today

        NORRARA.Visual.Forms.Cursor()
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646599),
                                          New NORRARA.Visual.TextBox() {AppHost.AppSession.ItemSelectionForm.GetVisualTextBox03, AppHost.AppSession.ItemSelectionForm.GetVisualTextBox02},
                                          String.Empty, StringResources.GetCachedString(1276134116), AddressSearchForm.FieldSlot.None, String.Empty)

        NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor)

        ' Header fields are copied across after the lookup. The search value is copied only when
        ' it is positive, so an empty or zero box leaves the target's value untouched.
        AppHost.AppSession.ItemSelectionForm.FileNameBox.Text = Me.FileNameBox.Text
        AppHost.AppSession.ItemSelectionForm.SelectorCombo.SelectedIndex = Me.GetSelectorCombo.SelectedIndex
        AppHost.AppSession.ItemSelectionForm.SearchNameBox.Text = Me.SearchNameBox.Text
        AppHost.AppSession.ItemSelectionForm.GetVisualTextBox08.Text = Me.DescriptionBox.Text
        AppHost.AppSession.ItemSelectionForm.GetDelayedFilterInput.Text = Me.DocumentBox.Text
        AppHost.AppSession.ItemSelectionForm.GetDelayedSearchInput.Text = Me.ObservationBox.Text
        AppHost.AppSession.ItemSelectionForm.GetDelayedCodeInput.Text = Me.RegistrationBox.Text
        If Val(Me.GetSearchTextBox.Text) > 0 Then
            AppHost.AppSession.ItemSelectionForm.SearchValueBox.Text = Me.GetSearchTextBox.Text
        End If


        ' Only marked selector rows are added. Selector columns 1, 2 and 3 go in as text, 4, 5, 7
        ' and 8 are converted with ValEx, and the branch code is inserted before column 8; column
        ' 9 is passed as text.
        For index = 0 To selection.TotalLinhas - 1

            If selection.LinhaMarcada(index) Then

                AppHost.AppSession.ItemSelectionForm.AddGridRow(selection.DadosSelecao(index, 1), selection.DadosSelecao(index, 2), selection.DadosSelecao(index, 3), NORRARA.Numeros.ValEx(selection.DadosSelecao(index, 4)),
                NORRARA.Numeros.ValEx(selection.DadosSelecao(index, 5)), NORRARA.Numeros.ValEx(selection.DadosSelecao(index, 7)), Val(Me.BranchBox.Text), NORRARA.Numeros.ValEx(selection.DadosSelecao(index, 8)),
                selection.DadosSelecao(index, 9))

            End If

        Next index

        ' Totals are recomputed after the last AddGridRow, so the target form shows sums over
        ' every imported row.
        AppHost.AppSession.ItemSelectionForm.RecalculateTotals()
        AppHost.AppSession.ItemSelectionForm.GetMainTabControl.SelectedIndex = 0
        ' Focus moves to the batch-number box only if the target form was actually shown or
        ' activated.
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ItemSelectionForm, False, False, True, True, String.Empty, DialogMode.Normal, DialogResult.None) Then
            NORRARA.Visual.Forms.Foco(AppHost.AppSession.ItemSelectionForm.GetVisualTextBox05)
        End If

        selection = Nothing
        NORRARA.Visual.Forms.Cursor()
        Me.Enabled = True

        Exit Sub

' Any runtime error in the sequence lands here. The error is displayed and the form re-enabled so
' it is not left locked.
ErrorHandler:
        NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)
        Me.Enabled = True

    End Sub

    ''' <summary>
    ''' Writes column 7 as a percentage derived from column 5 times column 6, set against column 8,
    ''' formatted with two decimals. For example, 2 in column 5 and 50 in column 6 give a total of
    ''' 100, which is passed with column 8 to CalculaPercentual.
    ''' </summary>
    Private Sub RecalculatePercent(ByVal row As Short)

        ' Skipped while RecalculateAmounts holds the guard, except for the per-row call it makes
        ' with the guard cleared.
        If Me._isDirty Then Exit Sub

        ' A negative row means "use the grid's current row"; if there is none either, nothing is
        ' computed.
        If row < 0 Then row = Me.ResultGrid.Row
        If row < 0 Then Exit Sub

        Dim total As Double = NORRARA.Numeros.ValEx(Me.ResultGrid.TextMatrix(row, 5)) * NORRARA.Numeros.ValEx(Me.ResultGrid.TextMatrix(row, 6))
        Me.ResultGrid.SetValue(row, 7, ReportHelper.FormatTwoDecimals(CStr(NORRARA.Numeros.CalculaPercentual(total, NORRARA.Numeros.ValEx(Me.ResultGrid.TextMatrix(row, 8)), True, False)), String.Empty))

    End Sub

    ''' <summary>
    ''' Both this handler and OnGridRefresh only refresh the form totals.
    ''' </summary>
    Private Sub OnSelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.RecalculateTotals()
    End Sub

    Private Sub OnGridRefresh(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.RecalculateTotals()
    End Sub

    ''' <summary>
    ''' Each button column opens a dialog for the column just before it: 1 edits 0, 15 edits 14, 17
    ''' edits 16, 19 shows 18 and 21 shows 20 read-only. Setting cancel tells the grid the dialog
    ''' was not confirmed.
    ''' </summary>
    Private Sub EditRowField(ByVal row As Integer, ByVal col As Integer, ByRef cancel As Boolean) Handles ResultGrid.ButtonClick

        If row < 0 Then Exit Sub

        Select Case col

            ' Columns 16, 18 and 20 do nothing and leave cancel unchanged.
            Case 16
            Case 18
            Case 20

            Case 1 ' Capacidade
                Dim itemText As New NORRARA.Visual.ItemText
                If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), itemText, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty) Then
                    Me.ResultGrid.TextMatrix(row, 0) = itemText.Text
                Else : cancel = True
                End If
                itemText = Nothing

            Case 15 ' Ano de Fabricação
                Dim itemText As New NORRARA.Visual.ItemText
                If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646001), itemText, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty) Then
                    Me.ResultGrid.TextMatrix(row, 14) = itemText.Text
                Else : cancel = True
                End If
                itemText = Nothing

            Case 17 ' Emprestimo
                Dim itemText As New NORRARA.Visual.ItemText
                If FormStateHelpers.ShowLookupDialog("Emprestimo gerado por esta devolução:", itemText, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty) Then
                    Me.ResultGrid.TextMatrix(row, 16) = itemText.Text
                Else : cancel = True
                End If
                itemText = Nothing

            Case 19 ' Obs
                ' Exit Select on confirmation skips the cancel line below; any other result
                ' cancels the click.
                If FormStateHelpers.ShowTextEditorDialog("Observações:", Me.ResultGrid.TextMatrix(row, 18), OutputTarget.InputOptions.ReadOnlyText) Then Exit Select
                cancel = True

            Case 21
                If FormStateHelpers.ShowTextEditorDialog("Descrição do produto/serviço do fornecedor:", Me.ResultGrid.TextMatrix(row, 20),
                                           OutputTarget.InputOptions.ReadOnlyText) Then Exit Select
                cancel = True

        End Select

    End Sub

    ''' <summary>
    ''' Reacts to a cell change. The recalculate argument is not read here.
    ''' </summary>
    Private Sub LoadRowDetails(ByVal row As Integer, ByVal col As Integer, ByVal recalculate As Boolean) Handles ResultGrid.Change

        Dim records As NORRARA.Dados.Recordset = Nothing
        Dim details As NORRARA.Dados.Recordset = Nothing

        ' A change of -1, -1 refreshes totals only, since the row check below then exits.
        If row = -1 And col = -1 Then Me.RecalculateTotals()

        Dim code As String
        Dim maintenanceType As String

        If row < 0 Then Exit Sub

        ' The code is normalized through Val, so "12abc" becomes "12" and text without a leading
        ' number becomes "0". That keeps the SQL below numeric.
        code = CStr(Val(Me.ResultGrid.TextMatrix(row, 0)))

        Select Case col

            ' Columns 1 to 4 are matched first and deliberately do nothing. Column 0 is not in
            ' that range, so it still reaches its own case.
            Case 1 To 4

            Case 0 ' Ler dados da máquina (Produto)
                ' When the product is found, columns 2, 3, 4, 14 and 13 are filled and the row's
                ' amount is recomputed. Column 12 then gets the technical-sheet amount for this
                ' code and the responsible code, or is blanked if none exists.
                If AppSession.GetDatabase().TBExecutaSql("select Produtos.CodigoMaquina as Codigo, Produtos.NumeroSerie as Serie, Produtos.GM as GM, " &
                                       "ProdutosPrecos.PrecoVenda as PV, ProdutosPrecos.PrecoCompra as PC, Produtos.Observacoes as Obs," &
                                       "Capacidades.Capacidade as Capacidade " &
                                       "from Produtos, ProdutosPrecos,Capacidades where Produtos.Capacidade = Capacidades.Codigo AND Produtos.CodigoMaquina = ProdutosPrecos.CodigoMaquina " &
                                       "AND Produtos.CodigoMaquina = " & code & StringResources.GetCachedString(1276645316), records) > 0 Then
                    Me.ResultGrid.SetValue(row, 2, records.Value("Serie"))
                    Me.ResultGrid.SetValue(row, 3, records.Value("GM"))
                    Me.ResultGrid.SetValue(row, 4, records.Value("PV"))
                    Me.ResultGrid.SetValue(row, 14, records.Value("Ano"))
                    Me.ResultGrid.SetValue(row, 13, StatusCatalog.StatusLabel(Val(records.Value("Media"))))
                    Me.RecalculateAmounts(row)
                    If AppSession.GetDatabase().TBExecutaSql("select Montante from FichasTecnicas where IDFichaTecnica = " & code &
                                               StringResources.GetCachedString(1276645067) & Val(Me.ResponsibleBox.Text), details) > 0 Then
                        Me.ResultGrid.SetValue(row, 12, details.Value("Montante"))
                    Else : Me.ResultGrid.SetValue(row, 12, String.Empty)
                    End If
                Else
                    ' When no product matches, the dependent cells are blanked. Column 13 gets a
                    ' fixed label only for two specific texts in column 0.
                    Me.ResultGrid.SetValue(row, 2, String.Empty)
                    Me.ResultGrid.SetValue(row, 3, String.Empty)
                    Me.ResultGrid.SetValue(row, 4, String.Empty)
                    Me.ResultGrid.SetValue(row, 6, String.Empty)
                    Me.ResultGrid.SetValue(row, 12, String.Empty)
                    Me.ResultGrid.SetValue(row, 14, String.Empty)
                    If Me.ResultGrid.TextMatrix(row, 0) = "Carrinho Alta Pressão" Then
                        Me.ResultGrid.SetValue(row, 13, "Equipamentos para consertar")
                    ElseIf Me.ResultGrid.TextMatrix(row, 0) = "Carrinho Baixa Pressão" Then
                        Me.ResultGrid.SetValue(row, 13, "Cód.parte")
                    Else
                        Me.ResultGrid.SetValue(row, 13, String.Empty)
                    End If
                End If
                records = Nothing
                details = Nothing

                'Tipo de Manutenção
                maintenanceType = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276879526), "TipoManutencao", "SELECT min(tmt.TipoManutencao) as TipoManutencao FROM Lista" & Val(Me.BranchBox.Text) & " as l,TipoManutencao as tmt where (l.TipoManutencao=tmt.Codigo) and l.DescricaoID=" & code & StringResources.GetCachedString(1276885380), False))
                ' A missing maintenance type defaults to "Trocar Produto" so column 9 is never
                ' left empty after a column 0 change.
                If maintenanceType = String.Empty Then
                    maintenanceType = "Trocar Produto"
                End If
                Me.ResultGrid.SetValue(row, 9, maintenanceType)

                ' Calcular percentual
                Me.LoadRowDetails(row, 5, False)


            ' A change to quantity, value, base or year recomputes this row's percentage and then
            ' the totals. Column 0 also reaches here through the recursive call above.
            Case 5, 6, 8, 14
                Me.RecalculatePercent(row)
                Me.RecalculateTotals()

            ' A direct edit of the percentage only needs new totals, because column 7 is the
            ' result and not an input.
            Case 7 ' Percentual
                Me.RecalculateTotals()

        End Select

    End Sub

    ''' <summary>
    ''' The menu caption is trimmed and lowercased before matching. Each case opens the related form
    ''' and, only when a real cell was clicked, prefills it from that row.
    ''' </summary>
    Private Sub OpenRowEditor(ByVal row As Integer, ByVal col As Integer, ByVal columnName As String) Handles ResultGrid.MenuClick

        Dim key As String = LCase(Trim(columnName))

        Select Case key

            Case StringResources.GetCachedString(1276646325)
                If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.Normal, DialogResult.None) Then
                    If row >= 0 And col >= 0 Then
                        AppHost.AppSession.ProductForm.PhoneBox.Text = Me.ResultGrid.TextMatrix(row, 0)
                    End If
                End If

            Case StringResources.GetCachedString(1276646001)
                If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordForm9, False, False, True, True, StringResources.GetCachedString(1276646001), DialogMode.Normal, DialogResult.None) Then
                    If row >= 0 And col >= 0 Then
                        AppHost.AppSession.RecordForm9.CodeBox.Text = Me.ResultGrid.TextMatrix(row, 14)
                    End If
                End If

            Case "empréstimo"
                If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ImportForm, False, False, True, True, "Emprestimo gerado por esta devolução:", DialogMode.Normal, DialogResult.None) Then
                    If row >= 0 And col >= 0 Then
                        AppHost.AppSession.ImportForm.FilterBox.Text = Me.ResultGrid.TextMatrix(row, 16)
                    End If 'Row >= 0 And col >= 0 
                    ' LoadRecord runs whenever the form opened, even without a clicked cell, using
                    ' whatever FilterBox holds.
                    AppHost.AppSession.ImportForm.LoadRecord()
                End If

            Case "observações"
                If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ItemEntryForm, False, False, True, True, "Observações", DialogMode.Normal, DialogResult.None) Then
                    ' The responsible code is always passed, while the row code is added only for
                    ' a real cell.
                    AppHost.AppSession.ItemEntryForm.ItemCodeBox.Text = Me.ResponsibleBox.Text
                    If row >= 0 And col >= 0 Then
                        AppHost.AppSession.ItemEntryForm.CodeBox.Text = Me.ResultGrid.TextMatrix(row, 0)
                    End If
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Passing -1 processes every row (0 to Rows-1); any other value processes just that row. Each
    ''' row's amount is the integration value when it is non-zero. Otherwise it comes from CRValor,
    ''' so a negative integration value such as -5 is also replaced by CRValor.
    ''' </summary>
    Public Sub RecalculateAmounts(ByVal row As Short)

        If Me._isDirty Then Exit Sub

        Dim amount As Double
        Dim integrationValue As Double
        Dim responsibleId As Integer = Val(Me.ResponsibleBox.Text)

        ' Setting the guard makes nested RecalculateAmounts or RecalculatePercent calls return
        ' immediately while rows are being written.
        Me._isDirty = True

        For rowIndex As Short = If(row = -1, 0, row) To If(row = -1, Me.ResultGrid.Rows - 1, row)

            amount = 0
            integrationValue = NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela("MovimentosFinanceiros", "Valor", "select imo.Valor as Valor from IntegracaoMovimentosOperacionais imo " &
                                                            "where imo.IDMovimento = " & Val(Me.ResultGrid.TextMatrix(rowIndex, 0)) & StringResources.GetCachedString(1276645067) & responsibleId, False))
            If integrationValue <> 0 Then
                amount = integrationValue
            End If

            If amount <= 0 Then
                amount = NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277095414), "CRValor", "SELECT CRValor FROM B_Produtos WHERE CRCodigo=" & Val(Me.ResultGrid.TextMatrix(rowIndex, 0)) & " and CREstabelecimento=1", False))
            End If

            Me.ResultGrid.SetValue(rowIndex, 6, amount)
            ' The guard is dropped only around this call so the row's percentage uses the amount
            ' just written, then restored for the next row.
            Me._isDirty = False
            Me.RecalculatePercent(rowIndex)
            Me._isDirty = True

        Next rowIndex

        ' The guard is released before totals are computed once for the whole range, not once per
        ' row.
        Me._isDirty = False
        Me.RecalculateTotals()

    End Sub

    ''' <summary>
    ''' Acts only when the button's Tag reads as 1.
    ''' </summary>
    Private Sub ShowDetailDialog() Handles AlertButton.Click
        If Val(Me.GetAlertButton.Tag) = 1 Then
            If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ReportForm3, False, False, True, True, "Relação de movimentos do caixa", DialogMode.Report, DialogResult.None) Then
                ' DoEvents lets pending window messages run so the report form is ready before its
                ' filters are reset and set. The second call does the same before the layout
                ' refresh.
                Application.DoEvents()
                AppHost.AppSession.ReportForm3.GetCategoryComboBox.SelectedIndex = 0
                AppHost.AppSession.ReportForm3.ResetFilters(True, True)
                AppHost.AppSession.ReportForm3.GetMinValueTextBox.Text = Me.ResponsibleBox.Text
                Application.DoEvents()
                AppHost.AppSession.ReportForm3.RefreshLayout()
            End If
        End If
    End Sub

    Private Sub OnTypeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectorCombo.SelectedIndexChanged
        ' Val reads the leading number, so any text starting with 9 disables and clears the
        ' document box. Every other type re-enables it and its label, but does not restore the
        ' cleared text.
        If Val(Me.GetSelectorCombo.Text) = 9 Then
            Me.DocumentBox.Enabled = False
            Me.DocumentBox.Text = String.Empty
            Me.LabelObservation.Enabled = False
            Exit Sub
        End If
        Me.DocumentBox.Enabled = True
        Me.LabelObservation.Enabled = True
    End Sub

End Class
