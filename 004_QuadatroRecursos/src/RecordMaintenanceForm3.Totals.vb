' Keeps the item grid and its totals in step for the record identified by BranchBox: rows are
' merged in by item code, totals are recomputed from grid columns plus a stock lookup per item,
' and summary boxes are refilled from the Alertas_Caixa table. The shared _isDirty flag makes both
' total routines do nothing while AddOrUpdateRow is writing a row. Printing first checks that the
' PedidoCompra record exists, then asks for options and adds pages for each id in the chosen range
' in one of two layouts. Alert selection saves the record, lets the user pick pending items,
' writes flags, reruns the cost routines and reloads the form.
Imports NORRARA
Imports NORRARA.Geral
Imports NORRARA.Numeros
Imports NORRARA.Validacoes

Partial Public NotInheritable Class RecordMaintenanceForm3
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Sums the grid in a single pass. Rows whose column 9 evaluates to 3 are left out of every
	''' total. Each counted row adds column 7 to exactly one of stockTotal or noStockTotal, so their
	''' sum always equals the items part of grandTotal.
	''' </summary>
	Public Sub RecalculateTotals()
		Dim rowIndex As Short
		If Not _isDirty Then
			Dim grandTotal As Double
			Dim stockTotal As Double
			Dim noStockTotal As Double
			Dim costPercentTotal As Double
			Dim adjustmentTotal As Double
			Dim itemValue As Double
			Dim baseValue As Double
			grandTotal = 0
			stockTotal = 0
			noStockTotal = 0
			costPercentTotal = 0
			adjustmentTotal = 0
			For rowIndex = 0 To ResultGrid.Rows - 1
				If Val(ResultGrid.TextMatrix(rowIndex, 9)) <> 3 Then
					itemValue = ValEx(ResultGrid.TextMatrix(rowIndex, 7))
					' Column 8 holds a percentage, and the base is taken on its complement; for
					' example, a 20 in column 8 passes 80 here.
					baseValue = CalculaBasePercentual(100 - ValEx(ResultGrid.TextMatrix(rowIndex, 8)), itemValue)
					'Almoxarifado
					Dim itemCode As String = Trim(ResultGrid.TextMatrix(rowIndex, 0))
					' Single quotes in the code are doubled so they cannot end the SQL literal. A
					' missing or empty estoque field gives Val = 0, so the row counts as having no
					' stock.
					If Val(AppSession.GetDatabase().TBLerCampoTabela("Itens", "estoque", "cpf= '" & Replace(itemCode, "'", "''") & "'", False)) = 0 Then 'Sem estoque
						noStockTotal += itemValue
					Else 'Estoque
						'Valor do item
						stockTotal += itemValue
						'Verificar se possui percentual
						If ResultGrid.TextMatrix(rowIndex, 14) <> String.Empty Then 'Possui percentual de reajuste
							Dim rate As Double = 0
							Dim adjustment As Double = 0
							Dim isFixedRate As Boolean
							' The check depends only on ResponsibleBox and not on the row, so when
							' it is set, every row's adjustment is zero.
							If FiscalItemRules.IsFlagSetForItem(CInt(Val(ResponsibleBox.Text))) Then
								rate = 0
								adjustment = 0
							Else
								' isFixedRate is read right after this call and chooses between
								' the two formulas below.
								rate = FiscalItemRules.GetPreviousBalance(ResultGrid.TextMatrix(rowIndex, 14), String.Empty, 0, False, isFixedRate)
								If isFixedRate Then 'Percentual Fixo
									' Fixed rate: quantity in column 5 times the rate, for example
									' 10 × 1.5 = 15.00. Math.Round with two digits uses
									' round-half-to-even by default.
									adjustment = Math.Round(ValEx(ResultGrid.TextMatrix(rowIndex, 5)) * rate, 2)
								Else 'Percentual por item
									Dim itemRate As Double
									' Per-item rate: an item value from the rules is applied to
									' the row value, and the configured rate is then applied to
									' that result through two chained CalculaPercentual calls.
									itemRate = FiscalItemRules.ResolveDefaultValue(itemCode, 100)
									itemRate = CalculaPercentual(itemValue, itemRate)
									adjustment = CalculaPercentual(itemRate, rate)
								End If
							End If
							' Only stock rows with a non-empty column 14 ever reach this point.
							adjustmentTotal += adjustment
						End If
					End If
					'Total de itens
					grandTotal += itemValue
					'Total percentual de custo
					costPercentTotal += baseValue * (ValEx(ResultGrid.TextMatrix(rowIndex, 8)) / 100)
				End If
			Next
			'Atualizar valores
			ZipBox.Text = ReportHelper.FormatTwoDecimals(stockTotal + noStockTotal, String.Empty)
			StockValueBox.Text = ReportHelper.FormatTwoDecimals(stockTotal, String.Empty)
			CityBox.Text = ReportHelper.FormatTwoDecimals(noStockTotal, String.Empty)
			AddressBox.Text = ReportHelper.FormatTwoDecimals(costPercentTotal, String.Empty)
			EmailBox.Text = ReportHelper.FormatTwoDecimals(adjustmentTotal, String.Empty)
			' The three extra boxes and adjustmentTotal are added on top of the item sum, so
			' adjustmentTotal is counted both here and in EmailBox.
			GrandTotalBox.Text = ReportHelper.FormatTwoDecimals(grandTotal + ValEx(RegistrationBox.Text) + ValEx(DocumentBox.Text) + ValEx(ObservationBox.Text) + adjustmentTotal, String.Empty)
			' SearchText is filled from the formatted grand total. SelectAndUpdateRecords later
			' stores ValEx of this text as valorcustoreforma.
			SearchText.Text = GrandTotalBox.Text
			UpdateSummaryTotals()
		End If
	End Sub

	Private Sub HandlePrintClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintPreviewButton.Click
		PrintRecords(False, False)
	End Sub

	''' <summary>
	''' directPrint and sendOutput are passed straight through to FinishPrintOutput.
	''' </summary>
	Private Sub PrintRecords(ByVal directPrint As Boolean, ByVal sendOutput As Boolean)
		If Not AppSession.GetDatabase().TBRegistroExiste("PedidoCompra", "idpedidocompra= " & Val(BranchBox.Text), True, "") Then
			MsgBox("Pedido de Compra não gravado.", vbExclamation)
			Exit Sub
		End If
		Dim options As Object
		' The C/E/EQ filter choices are offered only when the grid has rows. The dialog's answers
		' are read back out of this same array afterwards.
		If ResultGrid.Rows > 0 Then
			options = New String() {"C", "E", "EQ"}
		Else
			options = Nothing
		End If
		Dim builder As ReportBuilder2
		Dim documentId As Integer
		Dim printOption As Integer
		Dim onlySales, onlyStock, onlyEquipment As Boolean
		' firstId and lastId start as the current record and are handed to the print dialog. The
		' loops below run from firstId to lastId as they stand when the dialog returns.
		Dim firstId As Integer = CInt(Val(BranchBox.Text))
		Dim lastId As Integer = firstId
		printOption = ReportHelper.ShowPrintOptions(New String() {"comercializacao", "estoque"}, options, Me.Name, firstId, lastId, "Idpedidocompra= " & Val(BranchBox.Text) & " and idempresa= " & Val(ResponsibleBox.Text), False)
		' -1 means the dialog was cancelled, and then nothing is printed.
		If printOption <> -1 Then
			If Not IsNothing(options) Then
				' A flag is true only when its array slot evaluates to 1. NaoNulo wraps each slot
				' before Val.
				onlySales = Val(NaoNulo(options(0))) = 1 'Exibir itens apenas com comercialização
				onlyStock = Val(NaoNulo(options(1))) = 1 'Exibir itens apenas com estoque
				onlyEquipment = Val(NaoNulo(options(2))) = 1 'Exibir itens apenas com equipamentos
			End If
			builder = New ReportBuilder2
			' Any option other than 1 or 2 still opens a landscape preview here but adds no pages.
			ReportHelper.ShowPrintPreview(If(printOption = 2, NORRARA.Visual.ModosImpressao.Retrato, NORRARA.Visual.ModosImpressao.Paisagem))
			Select Case printOption
				Case 2 'Nota Fiscal de Reforma com Itens
					ReportHelper.ShowPrintPreview(NORRARA.Visual.ModosImpressao.Retrato)
					For documentId = firstId To lastId
						' Ids in the range that have no PedidoCompra row for the company in
						' ResponsibleBox are skipped silently.
						If AppSession.GetDatabase().TBRegistroExiste("PedidoCompra", "idpedidocompra= " & documentId & " and idempresa= " & Val(ResponsibleBox.Text), True, "") Then
							AppHost.AppSession.PrintPreviewForm.CopyCount = CInt(Val(ResponsibleBox.Text))
							' Option 2 adds one HTML page per id in portrait layout.
							AppHost.AppSession.PrintPreviewForm.AddPage(builder.BuildHtmlReport(documentId, onlyStock, onlyEquipment, onlySales), String.Empty, True, True)
						End If
					Next
					builder = Nothing
					ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.Retrato, True, False, directPrint, Trim(AppSession.GetDatabase().TBLerCampoTabela("empresa", "razaosocial", CStr(Val(ResponsibleBox.Text)), False)), sendOutput)
				Case 1
					ReportHelper.ShowPrintPreview(NORRARA.Visual.ModosImpressao.Paisagem)
					For documentId = firstId To lastId
						If AppSession.GetDatabase().TBRegistroExiste("PedidoCompra", "idpedidocompra= " & documentId & " and idempresa= " & Val(ResponsibleBox.Text), True, "") Then
							AppHost.AppSession.PrintPreviewForm.CopyCount = CInt(Val(ResponsibleBox.Text))
							' Option 1 builds each report twice, with the second argument False
							' and then True, and passes both results to AddPage in landscape
							' layout.
							AppHost.AppSession.PrintPreviewForm.AddPage(builder.BuildReport(documentId, False, onlyStock, onlyEquipment, onlySales), builder.BuildReport(documentId, True, onlyStock, onlyEquipment, onlySales), True, False)
						End If
					Next
					builder = Nothing
					ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.Paisagem, True, False, directPrint, Trim(AppSession.GetDatabase().TBLerCampoTabela("empresa", "razaosocial", CStr(Val(ResponsibleBox.Text)), False)), sendOutput)
			End Select
			builder = Nothing
		End If
	End Sub

	''' <summary>
	''' Switches the session to direct output only for the length of the preview handler's call,
	''' then puts it back to screen output.
	''' </summary>
	Private Sub OnPreviewClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintButton.Click
		AppSession.OutputMode = NORRARA.Visual.TiposSaida.Direto
		HandlePrintClick(Me.PrintButton, New System.EventArgs)
		AppSession.OutputMode = NORRARA.Visual.TiposSaida.Tela
	End Sub

	''' <summary>
	''' Merges a line into ResultGrid by an exact match on column 0. An existing row has its
	''' quantity added to, and text fields overwritten only when non-blank.
	''' </summary>
	Public Sub AddOrUpdateRow(ByVal itemCode As String, ByVal description As String, ByVal unit As String, ByVal unitPrice As Double, ByVal quantity As Double, ByVal percentage As Double, ByVal typeId As Integer, ByVal note As String, ByVal firstReference As String, ByVal secondReference As String)
		' Setting _isDirty makes RecalculateTotals and UpdateSummaryTotals return at once while
		' the row is only partly written.
		_isDirty = True
		Dim rowIndex As Integer = -1
		For searchIndex = 0 To ResultGrid.Rows - 1
			If ResultGrid.TextMatrix(searchIndex, 0) = itemCode Then
				rowIndex = searchIndex
				Exit For
			End If
		Next
		If rowIndex = -1 Then
			rowIndex = ResultGrid.AddRow
			ResultGrid.SetValue(rowIndex, 5, ValEx(ReportHelper.FormatUnitCell(quantity, String.Empty, False)))
		Else
			' The incoming quantity is formatted and parsed back before it is added, so an
			' existing 2 plus an incoming 3 gives 5.
			ResultGrid.SetValue(rowIndex, 5, ValEx(ResultGrid.TextMatrix(rowIndex, 5)) + ValEx(ReportHelper.FormatUnitCell(quantity, String.Empty, False)))
		End If
		ResultGrid.SetValue(rowIndex, 0, itemCode)
		If Trim(description) <> String.Empty Then
			ResultGrid.SetValue(rowIndex, 2, description)
		End If
		If Trim(unit) <> String.Empty Then
			ResultGrid.SetValue(rowIndex, 4, unit)
		End If
		' A unit price of zero or less leaves the price already in column 6 unchanged, while the
		' percentage below is always overwritten.
		If unitPrice > 0 Then
			ResultGrid.SetValue(rowIndex, 6, ReportHelper.FormatQuantityCell(unitPrice, String.Empty, False))
		End If
		ResultGrid.SetValue(rowIndex, 8, ReportHelper.FormatFourDecimals(percentage, String.Empty))
		ResultGrid.SetValue(rowIndex, 16, typeId)
		' Val("Quadatro") is 0, not 3, so rows written here are always included by
		' RecalculateTotals.
		ResultGrid.SetValue(rowIndex, 9, "Quadatro")
		If ResultGrid.TextMatrix(rowIndex, 3) <> String.Empty Then
			' The note is appended, after "; ", only if it is not already contained (ignoring
			' case). The combined text is cut to 40 characters.
			If InStr(1, ResultGrid.TextMatrix(rowIndex, 3), note, CompareMethod.Text) = 0 Then
				ResultGrid.SetValue(rowIndex, 3, Strings.Left(ResultGrid.TextMatrix(rowIndex, 3) & "; " & note, 40))
			End If
		Else
			ResultGrid.SetValue(rowIndex, 3, Strings.Left(note, 40))
		End If
		' References are kept as a ";"-separated list. Wrapping both the list and the value in ";"
		' matches whole entries only: for ";A;B", the search is for ";B;" in ";;A;B;", so B is not
		' added again.
		If InStr(1, ";" & ResultGrid.TextMatrix(rowIndex, 18) & ";", ";" & Trim(firstReference) & ";", CompareMethod.Text) <= 0 Then 'Evitar duplicidade
			ResultGrid.SetValue(rowIndex, 18, ResultGrid.TextMatrix(rowIndex, 18) & ";" & Trim(firstReference))
		End If
		If InStr(1, ";" & ResultGrid.TextMatrix(rowIndex, 20) & ";", ";" & Trim(secondReference) & ";", CompareMethod.Text) <= 0 Then 'Evitar duplicidade
			ResultGrid.SetValue(rowIndex, 20, ResultGrid.TextMatrix(rowIndex, 20) & ";" & Trim(secondReference))
		End If
		' The flag is cleared before RecalculatePercent so that any recalculation it triggers
		' actually runs.
		_isDirty = False
		RecalculatePercent(rowIndex)
	End Sub

	''' <summary>
	''' Runs only when the grid has rows and access to Alertas is granted. Any runtime error jumps
	''' to Errozao, which re-enables the form and restores the cursor.
	''' </summary>
	Private Sub SelectAndUpdateRecords(ByVal kind As ActionKind)
		On Error GoTo Errozao
		Dim selector As NORRARA.Visual.Telas.frmSelecionar
		Dim selectionLabel As String = String.Empty
		Dim criteriaPrefix As String = String.Empty
		Dim index As Integer
		Dim fieldName As String = String.Empty
		If ResultGrid.Rows > 0 AndAlso AccessControl.CheckAccess("Alertas", "idalerta", DialogMode.Preenchido, True, String.Empty, False) Then
			If kind = ActionKind.Recebimento Then 'Recebimento
				selectionLabel = "Id.Rec."
				criteriaPrefix = "E"
			ElseIf kind = ActionKind.Reforma Then 'Reforma
				selectionLabel = "Id.Ref."
				criteriaPrefix = "CE"
			ElseIf kind = ActionKind.Equipamento Then 'Equipamento
				selectionLabel = "Id.Rec."
				criteriaPrefix = "EQ"
			ElseIf kind = ActionKind.PedidoConserto Then 'Pedido de Conserto
				selectionLabel = "Id.Ref."
				criteriaPrefix = "C"
			End If
			' IsLoading is raised around the save. The flow stops unless ConfirmRefresh is true
			' afterwards.
			IsLoading = True
			SaveRecord(GetSaveButton, New EventArgs)
			IsLoading = False
			If Not ConfirmRefresh Then
				Exit Sub
			End If
			selector = New NORRARA.Visual.Telas.frmSelecionar
			selector.Hide()
			Dim database As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
			' Each kind maps to a prefix, so for example Reforma with record 15 gives the pattern
			' "CE*15" for caminhocomponente. The database object is set back on the session after
			' the call.
			Dim found As Boolean = selector.PassarSQL(database, "Select idItem,Item from Alertas where caminhocomponente= " & AppSession.GetDatabase().MontaCriteriosSql(criteriaPrefix & "*" & Val(BranchBox.Text), True) & " order by Item", False)
			AppSession.SetDatabase(database)
			If Not found Then
				MsgBox("Nenhum " & selectionLabel & " está aguardando envio de alerta de preço.", vbExclamation)
				selector = Nothing
				Exit Sub
			End If
			selector.ConfiguraForm(selectionLabel & " Selecionar", "Alertas", False, True)
			' Every row is marked before the dialog opens, so the user unticks the rows to
			' exclude.
			selector.cmdMarcarTodos_Click(Nothing, Nothing)
			selector.ShowDialog()
			If selector.Ok Then
				Me.Enabled = False
				NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor)
				'Atualizar dados do item acrescentado à etiqueta
				fieldName = If(kind = ActionKind.Reforma Or kind = ActionKind.Equipamento, "nrcontrole", "idpedido")
				Dim flagValue As Short = CShort(If(kind = ActionKind.Reforma Or kind = ActionKind.Recebimento, 1, 0))
				For index = 0 To selector.TotalLinhas - 1
					If selector.LinhaMarcada(index) Then
						' Each marked row updates Itens_Caixa, matching the item code in selection
						' column 1 (quotes doubled) and the current record number.
						AppSession.GetDatabase().TBGravaRegistro("Itens_Caixa", New String() {fieldName}, New Short() {flagValue}, "cpf='" & Replace(selector.DadosSelecao(index, 1), "'", "''") & "' and nrcaixa= " & Val(BranchBox.Text), False, True, "Atualizado por ", String.Empty, False, False, False, String.Empty, String.Empty)
					End If
				Next
				'Atualizar valor custo da etiqueta
				AccountingRules.ProcessDatedItemsSecondKind(CInt(Val(BranchBox.Text)), True, CInt(Val(GetSearchTextBox.Text)))
				'Recalcular custo da etiqueta
				AccountingRules.ApplyPendingChanges(CInt(Val(BranchBox.Text)), String.Empty, 0, 0)
				selector = Nothing
				Me.Enabled = True
				NORRARA.Visual.Forms.Cursor()
				Application.DoEvents()
				' The form is reloaded before valorcustoreforma is written, so the value stored is
				' the SearchText after the reload.
				LoadRecord()
				AppSession.GetDatabase().TBGravaRegistro("PedidoCompra", New String() {"valorcustoreforma"}, New Double() {ValEx(SearchText.Text)}, "idpedidocompra= " & Val(BranchBox.Text), False, True, "Atualizado por ", String.Empty, True, False, False, String.Empty, String.Empty)
			Else
				selector = Nothing
			End If
		End If
		Exit Sub
' The form is re-enabled and the cursor is restored here as well, because the error may occur
' while the form is disabled.
Errozao:
		selector = Nothing
		Me.Enabled = True
		NORRARA.Visual.Forms.Cursor()
		ExibeErros(Err.GetException)
	End Sub

	Public Sub OnLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ReportLink.LinkClicked
		Dim opened As Boolean = FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditorForm2, False, False, True, True, "Fornecedor", DialogMode.Normal, DialogResult.None)
		If opened Then
			AppHost.AppSession.RecordEditorForm2.CodeTextBox.Text = SearchNameBox.Text
		End If
	End Sub

	''' <summary>
	''' Shows the PedidoCompra_Status entry for the numeric value of SearchNameBox.
	''' </summary>
	Private Sub RefreshNameLabel(ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchNameBox.TextChanged
		Me.SearchCodeBox.Text = AppSession.GetDatabase().TBLerCampoTabela("PedidoCompra_Status", "Status", "idcliente=" & Val(Me.SearchNameBox.Text), False)
	End Sub

	Private Sub UpdateAlertState() Handles ResponsibleBox.TextChangedTimer
		FormStateHelpers.SetAlertButtonIcon(Me.GetAlertButton, CInt(Val(ResponsibleBox.Text)))
	End Sub

	''' <summary>
	''' Fills ContactBox with the contact phone of the client whose id is typed.
	''' </summary>
	Private Sub RefreshCodeLabel(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClientCodeBox.TextChanged
		Me.ContactBox.Text = AppSession.GetDatabase().TBLerCampoTabela("Pessoal", "Telefone_Contato", "idcliente=" & Val(Me.ClientCodeBox.Text), False)
	End Sub

	Private Sub OnFieldEditClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClientLookupButton.Click
		FormStateHelpers.ShowLookupDialog("cliente", Me.ClientCodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.Nulo, String.Empty)
	End Sub

	Private Sub OnSecondaryEditClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchLookupButton.Click
		FormStateHelpers.ShowLookupDialog("Fornecedor", Me.SearchNameBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.Nulo, String.Empty)
	End Sub

	''' <summary>
	''' Reads the grid's current Row rather than the row argument passed to the handler.
	''' </summary>
	Private Sub EditSelectedRow(ByVal row As Integer, ByVal col As Integer) Handles HistoryGrid.DblClick
		If HistoryGrid.Rows > 0 Then
			Dim selectedRow As Integer = HistoryGrid.Row
			If AccessControl.CheckAccess("Alertas_Status", "idalerta", DialogMode.Normal, True, String.Empty, False) Then
				AppHost.AppSession.ItemSelectionForm.Initialize(False)
				' The item text in column 2 is upper-cased and trimmed, and the id in column 1 is
				' passed through Val before the editor loads.
				AppHost.AppSession.ItemSelectionForm.GetVisualTextBox04.Text = UCase(Trim(HistoryGrid.TextMatrix(selectedRow, 2)))
				AppHost.AppSession.ItemSelectionForm.GetVisualTextBox01.Text = Me.ResponsibleBox.Text
				AppHost.AppSession.ItemSelectionForm.GetVisualTextBox05.Text = Val(HistoryGrid.TextMatrix(selectedRow, 1))
				AppHost.AppSession.ItemSelectionForm.LoadRecord()
				Dim opened As Boolean = FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ItemSelectionForm, False, False, False, False, String.Empty, DialogMode.Normal, DialogResult.None)
				If opened Then
					NORRARA.Visual.Forms.Foco(AppHost.AppSession.ItemSelectionForm.GetVisualTextBox05, True, True)
				End If
			End If
		End If
	End Sub

	''' <summary>
	''' Reloads HistoryGrid from Alertas_Caixa for this record and totals its column 3 into
	''' ReferenceBox. It also sums the priced grid rows into DescriptionBox.
	''' </summary>
	Private Sub UpdateSummaryTotals()
		If Not _isDirty Then
			Dim historyTotal As Double
			Dim itemsTotal As Double
			Dim rowIndex As Integer
			With HistoryGrid
				Dim database As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
				.AddSql(database, "select * from Alertas_Caixa where nrcaixa= " & Val(BranchBox.Text) & " order by Item", True, True, False)
				AppSession.SetDatabase(database)
				historyTotal = 0
				For rowIndex = 0 To HistoryGrid.Rows - 1
					historyTotal += ValEx(HistoryGrid.TextMatrix(rowIndex, 3))
				Next
			End With
			itemsTotal = 0
			For rowIndex = 0 To ResultGrid.Rows - 1
				' Rows with zero or negative column 10 are skipped. For the others, column 10 ×
				' column 6 is combined with the column 8 percentage. Each row is formatted to two
				' decimals and parsed back, so the total is a sum of rounded amounts.
				If ValEx(ResultGrid.TextMatrix(rowIndex, 10)) > 0 Then
					itemsTotal += CDbl(ReportHelper.FormatTwoDecimals(CalculaPercentual(ValEx(ResultGrid.TextMatrix(rowIndex, 10)) * ValEx(ResultGrid.TextMatrix(rowIndex, 6)), ValEx(ResultGrid.TextMatrix(rowIndex, 8)), True), String.Empty))
				End If
			Next
			ReferenceBox.Text = ReportHelper.FormatTwoDecimals(historyTotal, String.Empty)
			DescriptionBox.Text = ReportHelper.FormatTwoDecimals(itemsTotal, String.Empty)
		End If
	End Sub
End Class
