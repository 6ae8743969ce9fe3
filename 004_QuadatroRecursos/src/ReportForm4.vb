' Builds a cash-flow grid for a chosen year or month, split into monthly, weekly or daily columns,
' filtered by company and by the mode picked in StatusCombo. The search button calls BuildReport.
' It copies the matching rows of VwFluxoCaixaOrigem into FluxoCaixa under a new batch code, sums
' them per group and per period column, adds summary and balance rows, and then deletes that
' batch. Changing any filter calls SetPendingState(True), which hides the grid and the print
' buttons until a build finishes. Document rows carry tags in column 0 that OpenSelectedRecord
' reads to open the source record. Initialize runs on Load and must precede any build, because it
' fills the combos BuildReport reads.
Partial Public NotInheritable Class ReportForm4
	''' <summary>
	''' Column granularity for BuildReport, chosen from MonthlyRadio, WeeklyRadio or DailyRadio.
	''' Mensal gives twelve month columns for the year, Semanal one column per calendar week of the
	''' month, and Diaria one column per day.
	''' </summary>
	Private Enum PeriodKind
		Mensal
		Semanal
		Diaria
	End Enum

	''' <summary>
	''' Cleared just before BuildReport runs and set right after it returns in SearchButton_Click.
	''' Initialize clears it as well.
	''' </summary>
	Private searchCompleted As Boolean
	''' <summary>
	''' Makes Initialize run its setup only once per form instance, unless the caller passes force =
	''' True.
	''' </summary>
	Private initialized As Boolean

	''' <summary>
	''' Opens the record behind the current grid row. It reads the tag that BuildReport wrote into
	''' column 0 of document rows and uses its MODULO value to choose the target form. Each case
	''' first checks the "Consultar" right for its area, then shows or activates the form and copies
	''' key values from the tag into that form's boxes. The tag keys used here ("Lancto", "Doc.",
	''' "CodPessoa", "Numero", "CodDoc", "Especie") are the ones written when document rows are
	''' created.
	''' </summary>
	Private Sub OpenSelectedRecord()
		Dim rowIndex As Integer = ReportGrid.Row
		Dim recordTag As String

		' Nothing is opened unless the grid reports a row index of zero or more.
		If rowIndex >= 0 Then
			recordTag = ReportGrid.CellTag(rowIndex, 0)
			' A blank MODULO tag maps to -1 instead of Val("") = 0. Group, total and summary rows
			' have no tag, so they fall to Case Else and show the warning; without this they would
			' be sent to the case-0 form.
			Select Case If(Trim(NORRARA.XHtml.LerTag("MODULO", recordTag, False, , False)) = String.Empty, -1.0, Val(NORRARA.XHtml.LerTag("MODULO", recordTag, False, , False)))
				Case 0
					If AccessControl.CheckAccess("Saída", "Consultar", DialogMode.Normal, True, String.Empty, False) Then
						If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditForm10, False, False, True, True, String.Empty, DialogMode.Normal, DialogResult.None) Then
							AppHost.AppSession.RecordEditForm10.GetClientCodeBox.Text = NORRARA.XHtml.LerTag("Lancto", recordTag, False, , False)
						End If
					End If
				' Unlike the single-box cases, this form and the case-2 form get several key boxes
				' filled and then an explicit LoadRecord call.
				Case 1
					If AccessControl.CheckAccess("Entrada", "Consultar", DialogMode.Normal, True, String.Empty, False) Then
						If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditForm3, False, False, True, True, String.Empty, DialogMode.Normal, DialogResult.None) Then
							AppHost.AppSession.RecordEditForm3.GetProductCodeBox.Text = NORRARA.XHtml.LerTag("Doc.", recordTag, False, , False)
							AppHost.AppSession.RecordEditForm3.RecordCodeBox.Text = NORRARA.XHtml.LerTag("Lancto", recordTag, False, , False)
							AppHost.AppSession.RecordEditForm3.LoadRecord()
						End If
					End If
				Case 2
					If AccessControl.CheckAccess("DDM", "Consultar", DialogMode.Normal, True, String.Empty, False) Then
						If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordForm6, False, False, True, True, String.Empty, DialogMode.Normal, DialogResult.None) Then
							AppHost.AppSession.RecordForm6.GetNotesTextBox.Text = NORRARA.XHtml.LerTag("Doc.", recordTag, False, , False)
							AppHost.AppSession.RecordForm6.GetSearchTextBox.Text = NORRARA.XHtml.LerTag("CodPessoa", recordTag, False, , False)
							AppHost.AppSession.RecordForm6.GetDescriptionTextBox.Text = NORRARA.XHtml.LerTag("Lancto", recordTag, False, , False)
							AppHost.AppSession.RecordForm6.LoadRecord()
						End If
					End If
				Case 4
					If AccessControl.CheckAccess("Serviço tomado", "Consultar", DialogMode.Normal, True, String.Empty, False) Then
						If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordMaintenanceForm8, False, False, True, True, String.Empty, DialogMode.Normal, DialogResult.None) Then
							AppHost.AppSession.RecordMaintenanceForm8.CodeBox.Text = NORRARA.XHtml.LerTag("Lancto", recordTag, False, , False)
						End If
					End If
				Case 12
					If AccessControl.CheckAccess("Folha", "Consultar", DialogMode.Normal, True, String.Empty, False) Then
						If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEntryForm2, False, False, True, True, String.Empty, DialogMode.Normal, DialogResult.None) Then
							AppHost.AppSession.RecordEntryForm2.GetCodeBox.Text = NORRARA.XHtml.LerTag("Lancto", recordTag, False, , False)
						End If
					End If
				Case 6
					If AccessControl.CheckAccess("NF de entrada", "Consultar", DialogMode.Normal, True, String.Empty, False) Then
						If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.EntryForm, False, False, True, True, String.Empty, DialogMode.Normal, DialogResult.None) Then
							AppHost.AppSession.EntryForm.seriesBox.Text = NORRARA.XHtml.LerTag("Numero", recordTag, False, , False)
							AppHost.AppSession.EntryForm.accountCodeBox.Text = NORRARA.XHtml.LerTag("Lancto", recordTag, False, , False)
						End If
					End If
				Case 98
					If AccessControl.CheckAccess("Contratos", "Consultar", DialogMode.Normal, True, String.Empty, False) Then
						If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ContractForm, False, False, True, True, String.Empty, DialogMode.Normal, DialogResult.None) Then
							AppHost.AppSession.ContractForm.ContractCodeBox.Text = NORRARA.XHtml.LerTag("Lancto", recordTag, False, , False)
						End If
					End If
				Case 7
					If AccessControl.CheckAccess("NF de saída", "Consultar", DialogMode.Normal, True, String.Empty, False) Then
						If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.DocumentEntryForm, False, False, True, True, String.Empty, DialogMode.Normal, DialogResult.None) Then
							' The document key is split across four boxes, matching the CodDoc,
							' Especie, Numero and Lancto values packed into the row tag.
							AppHost.AppSession.DocumentEntryForm.CodigoDocBox.Text = NORRARA.XHtml.LerTag("CodDoc", recordTag, False, , False)
							AppHost.AppSession.DocumentEntryForm.DocumentTypeBox.Text = NORRARA.XHtml.LerTag("Especie", recordTag, False, , False)
							AppHost.AppSession.DocumentEntryForm.NumeroBox.Text = NORRARA.XHtml.LerTag("Numero", recordTag, False, , False)
							AppHost.AppSession.DocumentEntryForm.CodigoAlvoBox.Text = NORRARA.XHtml.LerTag("Lancto", recordTag, False, , False)
						End If
					End If
				Case 16
					If AccessControl.CheckAccess("Lançamento manual", "Consultar", DialogMode.Normal, True, String.Empty, False) Then
						If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordForm7, False, False, True, True, String.Empty, DialogMode.Normal, DialogResult.None) Then
							AppHost.AppSession.RecordForm7.Code.Text = NORRARA.XHtml.LerTag("Lancto", recordTag, False, , False)
						End If
					End If
				Case 18
					If AccessControl.CheckAccess("Processos", "Consultar", DialogMode.Normal, True, String.Empty, False) Then
						If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordForm2, False, False, True, True, String.Empty, DialogMode.Normal, DialogResult.None) Then
							AppHost.AppSession.RecordForm2.RecordNumber.Text = NORRARA.XHtml.LerTag("Lancto", recordTag, False, , False)
						End If
					End If
				' A module code with no matching form, including the -1 for untagged rows, only
				' shows a warning.
				Case Else
					NORRARA.Geral.MsgBox("Operação não prevista!", MsgBoxStyle.Exclamation, String.Empty)
			End Select
		End If
	End Sub

	''' <summary>
	''' Every filter change marks the grid as stale, so results from older filters cannot be
	''' printed.
	''' </summary>
	Private Sub YearCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles YearCombo.SelectedIndexChanged
		SetPendingState(True)
	End Sub

	Private Sub MonthCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MonthCombo.SelectedIndexChanged
		SetPendingState(True)
	End Sub

	Private Sub LevelCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LevelCombo.SelectedIndexChanged
		SetPendingState(True)
	End Sub

	Private Sub CompanyCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CompanyCombo.SelectedIndexChanged
		SetPendingState(True)
	End Sub

	''' <summary>
	''' Val reads the leading number of entries such as "2 - Previsão". BuildReport reads the same
	''' number to pick its flags, so the text here and the cases there must stay in step.
	''' </summary>
	Private Sub StatusCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles StatusCombo.SelectedIndexChanged
		Select Case Val(StatusCombo.Text)
			Case 0
				DescriptionLabel.Text = "Apresenta o fluxo de caixa por empresa."
			Case 1
				DescriptionLabel.Text = "Apresenta os valores positivos e negativos separadamente."
			Case 2
				DescriptionLabel.Text = "Apresenta a previsão do fluxo de caixa."
			Case 3
				DescriptionLabel.Text = "Apresenta somente os valores positivos."
			Case 4
				DescriptionLabel.Text = "Apresenta somente os valores negativos."
		End Select
		SetPendingState(True)
	End Sub

	Private Sub ExtraOptionCheck_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExtraOptionCheck.CheckedChanged
		SetPendingState(True)
	End Sub

	''' <summary>
	''' The flag brackets the build. BringToFront returns focus to this form after the progress
	''' popup.
	''' </summary>
	Private Sub SearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchButton.Click
		searchCompleted = False
		BuildReport()
		searchCompleted = True
		BringToFront()
	End Sub

	''' <summary>
	''' Registers the window with the main window under its caption and name before Initialize fills
	''' the controls.
	''' </summary>
	Private Sub ReportForm4_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Icon = ResourceLoader.LoadIcon("Quadatro.Contabil", 0)

		AppHost.AppSession.MainWindow.Register(Text, Name, False)

		Initialize(False)
	End Sub

	''' <summary>
	''' The same Register call is repeated on close, and then the form is disposed.
	''' </summary>
	Private Sub ReportForm4_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
		AppHost.AppSession.MainWindow.Register(Text, Name, False)
		MyBase.Dispose()
	End Sub

	''' <summary>
	''' Fills every selector and configures the grid. Pass force = True to rebuild the lists after
	''' the first run.
	''' </summary>
	Public Sub Initialize(Optional ByVal force As Boolean = False)
		Dim yearValue As Short

		If force OrElse Not initialized Then
			PrintButton.PermiteImprimir(True)
			PrintPreviewButton.PermiteImprimir(True)

			NORRARA.Visual.Forms.MontaListaColecao(CompanyCombo, BillingCalculator.LoadSelectionList(False), True, "Todos")

			' Each combo is disabled while its list is rebuilt and re-enabled before its selection
			' is set.
			LevelCombo.Enabled = False
			LevelCombo.Items.Clear()
			LevelCombo.Items.Add("0 - Sintético")
			LevelCombo.Items.Add("1 - Analítico")
			LevelCombo.Items.Add("2 - Documentos")
			LevelCombo.Enabled = True
			LevelCombo.SelectedIndex = 0

			YearCombo.Enabled = False
			YearCombo.Items.Clear()
			' Lists the years from 2000 through two years after the current one. In 2025, for
			' example, the list runs from 2000 to 2027.
			For yearValue = 2000 To CShort(Year(DateAdd(DateInterval.Year, 2, Today)))
				YearCombo.Items.Add(CStr(yearValue))
			Next
			YearCombo.Enabled = True
			' Preselects the current year by its text.
			YearCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(YearCombo, CStr(Year(Today)), True, True, -1)

			MonthCombo.Enabled = False
			MonthCombo.Items.Clear()
			MonthCombo.Items.Add("01 - Janeiro")
			MonthCombo.Items.Add("02 - Fevereiro")
			MonthCombo.Items.Add("03 - Março")
			MonthCombo.Items.Add("04 - Abril")
			MonthCombo.Items.Add("05 - Maio")
			MonthCombo.Items.Add("06 - Junho")
			MonthCombo.Items.Add("07 - Julho")
			MonthCombo.Items.Add("08 - Agosto")
			MonthCombo.Items.Add("09 - Setembro")
			MonthCombo.Items.Add("10 - Outubro")
			MonthCombo.Items.Add("11 - Novembro")
			MonthCombo.Items.Add("12 - Dezembro")
			MonthCombo.Enabled = True
			' Items start with January at index 0, so month 7 selects index 6.
			MonthCombo.SelectedIndex = Month(Today) - 1

			' Calls the radio handler directly so the month and year combos are laid out for the
			' current granularity.
			WeeklyRadio_CheckedChanged(WeeklyRadio, New System.EventArgs())

			StatusCombo.Items.Clear()
			StatusCombo.Items.Add("0 - Empresa")
			StatusCombo.Items.Add("1 - Positivas/Negativas")
			StatusCombo.Items.Add("2 - Previsão")
			StatusCombo.Items.Add("3 - Positivas")
			StatusCombo.Items.Add("4 - Negativas")
			' Setting SelectedIndex raises StatusCombo_SelectedIndexChanged, which fills
			' DescriptionLabel for mode 0.
			StatusCombo.SelectedIndex = 0

			searchCompleted = False

			ReportGrid.ClearRows()
			ReportGrid.AutoRedraw = True
			ReportGrid.ShowLineNumbers = False
			ReportGrid.AllowMenus = True
			' The second argument of each AddMenu is the name that ReportGrid_MenuClick matches in
			' lower case.
			ReportGrid.AddMenu("Abrir registro", "abrir registro", String.Empty)
			ReportGrid.AddMenu("Localizar conta", "localizar conta", String.Empty)
			ReportGrid.AddMenuSep()
			ReportGrid.AddMenu("Localizar", "localizar", String.Empty)
			ReportGrid.AddMenu("Localizar próximo", "localizar próximo", String.Empty)
			' Sets up the two leading columns. Row labels go in column 0 and captions or document
			' counts in column 1, so BuildReport starts its period columns at index 2.
			ReportGrid.SetCol("MODULO", String.Empty, NORRARA.Visual.TiposDados.tdPreFixacao, True, 0, False, Nothing, False)
			ReportGrid.SetCol("LANCTO", String.Empty, NORRARA.Visual.TiposDados.tdPreFixacao, True, 0, False, Nothing, False)

			ReportGrid.AllowInsertRemoveRows = False

			' Restores saved field values. SaveFormFields in FormClosing is its counterpart.
			FormStateHelpers.LoadFormFields(Me, String.Empty)

			' The grid stays hidden until the first completed build.
			SetPendingState(True)
			initialized = True
		End If
	End Sub

	Private Sub ReportForm4_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
		FormStateHelpers.SaveFormFields(Me, String.Empty)
	End Sub

	''' <summary>
	''' The menu name is trimmed and lower-cased before it is matched against the names registered
	''' in Initialize.
	''' </summary>
	Private Sub ReportGrid_MenuClick(ByVal row As Integer, ByVal col As Integer, ByVal menuName As String) Handles ReportGrid.MenuClick
		Select Case LCase(Trim(menuName))
			Case "abrir registro"
				OpenSelectedRecord()

			Case "localizar conta"
				FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.CategoryLookupForm, False, False, True, True, "localizar conta", DialogMode.Normal, DialogResult.None)

			Case "localizar"
				' FindText(False) starts a new search and FindText(True) continues from the last
				' match.
				ReportGrid.FindText(False, String.Empty)

			Case "localizar próximo"
				ReportGrid.FindText(True, String.Empty)

		End Select
	End Sub

	Private Sub ReportGrid_DblClick(ByVal row As Integer, ByVal col As Integer) Handles ReportGrid.DblClick
		OpenSelectedRecord()
	End Sub

	''' <summary>
	''' Produces the whole report. It stages source rows in FluxoCaixa under a new batch code,
	''' builds headers for each period column, and runs one SUM query per group, part and column. It
	''' then appends Diferença, Entrada, Saída, opening-forecast and Saldo Final rows, plus loan and
	''' interest rows when transfers are shown. The staged rows are deleted both on success and in
	''' ErrorHandler.
	''' </summary>
	Private Sub BuildReport()
		Dim differenceRow As Short = 0

		' Any run-time error jumps to ErrorHandler. It removes the staged batch and re-enables the
		' form, so a failed build does not leave rows behind or the UI locked.
		On Error GoTo ErrorHandler

		Dim col As Integer
		Dim row As Integer
		Dim total As Double
		Dim detailRs As NORRARA.Dados.Recordset = Nothing
		Dim mainRs As NORRARA.Dados.Recordset = Nothing
		Dim groupCode As Integer
		Dim idx As Integer
		Dim cellText As String = String.Empty
		Dim currentDate As Date
		Dim showTransfers As Boolean
		Dim amount As Double
		Dim groupKind As Short
		Dim part As Short
		Dim startDate As Date
		Dim criteria As String = String.Empty
		Dim targetRow As Integer
		Dim sumRs As NORRARA.Dados.Recordset = Nothing
		Dim period As PeriodKind
		Dim colCount As Short
		Dim colNumber As Short
		Dim flag As Boolean
		Dim moduleCode As Double
		Dim fieldName As String = String.Empty
		Dim progressStep As Short
		Dim lastDataCol As Short
		Dim openingBalance As Double
		Dim groupRs As NORRARA.Dados.Recordset = Nothing
		Dim dateField As String = String.Empty
		Dim totalRow As Short
		Dim periodDate As Date
		Dim sql As String = String.Empty
		Dim periodCriteria As String = String.Empty
		Dim splitByType As Boolean
		Dim batchCode As Integer
		Dim colDate As Date
		Dim extraCriteria As String = String.Empty
		Dim keepBalance As Boolean
		Dim endDate As Date
		Dim statusValue As Double
		Dim colIndex As Short
		Dim eventCriteria As String = String.Empty
		Dim showDetails As Boolean
		Dim itemNo As Integer
		Dim showDocuments As Boolean
		Dim isGeneral As Boolean
		Dim includeSpecial As Boolean
		Dim openingRow As Short
		Dim situation As Double
		Dim signedValue As Double

		' Guards against reentry. The form stays disabled during the build, and the DoEvents calls
		' let UI events run meanwhile, so a second call simply returns.
		If Not Me.Enabled Then
			Exit Sub
		End If
		Me.Enabled = False
		NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor)

		If MonthlyRadio.Checked Then
			period = PeriodKind.Mensal
		ElseIf WeeklyRadio.Checked Then
			period = PeriodKind.Semanal
		Else
			period = PeriodKind.Diaria
		End If

		' Keeps the grid hidden while it is rebuilt. It is shown again only at the end of a build
		' or in ErrorHandler.
		SetPendingState(True)
		LoadingLabel.Visible = False

		ReportGrid.AutoRedraw = True
		Application.DoEvents()

		includeSpecial = False
		showTransfers = False
		splitByType = False
		keepBalance = False
		' Maps the mode to flags. Mode 1 sets transfers, split and keepBalance; mode 2 sets
		' transfers and keepBalance; mode 3 sets transfers and split; mode 4 sets includeSpecial;
		' mode 0 sets none. Every mode filters on Vencimento.
		statusValue = Val(StatusCombo.Text)
		If statusValue = 1 Then
			dateField = "Vencimento"
			showTransfers = True
			splitByType = True
			keepBalance = True
		ElseIf statusValue = 2 Then
			dateField = "Vencimento"
			showTransfers = True
			keepBalance = True
		ElseIf statusValue = 3 Then
			dateField = "Vencimento"
			showTransfers = True
			splitByType = True
		ElseIf statusValue = 4 Then
			dateField = "Vencimento"
			includeSpecial = True
		Else
			dateField = "Vencimento"
		End If

		ReportGrid.ClearRows()
		ReportGrid.ClearCols()

		' The dates are built as day/month/year strings. Monthly mode covers all of the selected
		' year with twelve columns.
		If period = PeriodKind.Mensal Then
			colCount = 12
			startDate = CDate("01/01/" & CStr(Val(YearCombo.Text)))
			endDate = CDate("31/12/" & CStr(Val(YearCombo.Text)))
		ElseIf period = PeriodKind.Semanal Then
			startDate = CDate("01/" & CStr(Val(MonthCombo.Text)) & "/" & CStr(Val(YearCombo.Text)))
			endDate = CDate(CStr(NORRARA.DataHora.RetornaUltimoDiaMes(startDate)) & "/" & CStr(Month(startDate)) & "/" & CStr(Year(startDate)))
			colCount = 1
			currentDate = startDate
			col = DatePart(DateInterval.WeekOfYear, currentDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
			Do While Month(startDate) = Month(currentDate) And Year(startDate) = Year(currentDate)

				If col <> DatePart(DateInterval.WeekOfYear, currentDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) Then
					colCount += 1
					col = DatePart(DateInterval.WeekOfYear, currentDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
				End If

				currentDate = DateAdd(DateInterval.Day, 1, currentDate)
			Loop
		Else
			startDate = CDate("01/" & CStr(Val(MonthCombo.Text)) & "/" & CStr(Val(YearCombo.Text)))
			endDate = CDate(CStr(NORRARA.DataHora.RetornaUltimoDiaMes(startDate)) & "/" & CStr(Month(startDate)) & "/" & CStr(Year(startDate)))
			colCount = 1
			currentDate = startDate
			col = DatePart(DateInterval.Day, currentDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
			Do While Month(startDate) = Month(currentDate) And Year(startDate) = Year(currentDate)

				If col <> DatePart(DateInterval.Day, currentDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) Then
					colCount += 1
					col = DatePart(DateInterval.Day, currentDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
				End If

				currentDate = DateAdd(DateInterval.Day, 1, currentDate)
			Loop
		End If

		' Event logging is switched off while staging rows. The new code keeps this build's rows
		' apart in FluxoCaixa, and any rows already stored under that code are deleted first.
		AppSession.GetDatabase().GravarLogEventos = False
		AppSession.ProgressPopup.Show(4, String.Empty, String.Empty, True, True)
		batchCode = CInt(AppSession.GetDatabase().TBNovoCodigo("FluxoCaixa", "Código", String.Empty, False, True, False, String.Empty))
		AppSession.GetDatabase().TBExecutaSql("DELETE FROM FluxoCaixa WHERE Código=" & CStr(batchCode), False)
		Application.DoEvents()
		' With transfers shown, the source query also requires EventoCR of 0 or 1 and an original
		' due date (VctoOrig) inside the period.
		If showTransfers Then
			eventCriteria = " AND " & AppSession.GetDatabase().MontaCriteriosSql("(EventoCR>=" & CStr(0) & " AND EventoCR<" & CStr(2) & " AND VctoOrig>=" & AppSession.GetDatabase().CDataDB(CStr(startDate), True) & " AND VctoOrig<=" & AppSession.GetDatabase().CDataDB(CStr(endDate), True) & ")", True)
		Else
			eventCriteria = String.Empty
		End If
		sql = "SELECT * FROM VwFluxoCaixaOrigem WHERE " & AppSession.GetDatabase().MontaCriteriosSql("(Vencimento>=" & AppSession.GetDatabase().CDataDB(CStr(startDate), True) & " AND Vencimento<=" & AppSession.GetDatabase().CDataDB(CStr(endDate), True) & ")", True) & eventCriteria
		If AppSession.GetDatabase().TBExecutaSql(sql, mainRs, , True, String.Empty, False) > 0 Then
			AppSession.ProgressPopup.Show2(mainRs.RecordCount, String.Empty)
			Application.DoEvents()

			Do While Not mainRs.EOF
				' A numeric or empty MODULO is replaced by its description from
				' StatusMessages.DescribeStatus. Text values are kept as they are, and the result
				' is later shown upper-cased in column 1 of document rows.
				cellText = CStr(mainRs.Value("MODULO"))
				If IsNumeric(cellText) Or cellText = String.Empty Then
					cellText = StatusMessages.DescribeStatus(CType(CInt(Val(cellText)), EntryKind))
				End If

				' Writes one staged row per source row, tagged with batchCode. CentroCusto is
				' forced to 99 when EventoCR is 99, and VctoOrig is stored as dd/mm/aaaa text.
				AppSession.GetDatabase().TBGravaRegistro("FluxoCaixa", New String() {"Código", "Encerramento", "Periodo", "MODULO", "Origem", "Vencimento", "VctoOrig", "Natureza", "Valor", "Baixa", "Conta", "Lancto", "Doc.", "CodPessoa", "NomePessoa", "CodDoc", "Especie", "Numero", "Descricao", "CentroCusto", "EventoCR", "SeqCentroCusto", "Historico", "ValorDif", "Situacao"}, New Object() {batchCode, Val(mainRs.Value("Encerramento")), Val(mainRs.Value("Periodo")), cellText, mainRs.Value("Origem"), mainRs.Value("Vencimento"), NORRARA.Formatacao.CDataBrasil(mainRs.ValueDate("VctoOrig"), False, "dd/mm/aaaa"), Val(mainRs.Value("Natureza")), NORRARA.Numeros.ValorInt(mainRs.Value("Valor")), Val(mainRs.Value("Baixa")), mainRs.Value("Conta"), mainRs.Value("Lancto"), mainRs.Value("Doc."), Val(mainRs.Value("CodPessoa")), mainRs.Value("NomePessoa"), mainRs.Value("CodDoc"), mainRs.Value("Especie"), mainRs.Value("Numero"), mainRs.Value("Descricao"), If(Val(mainRs.Value("EventoCR")) = 99, 99, Val(mainRs.Value("CentroCusto"))), Val(mainRs.Value("EventoCR")), mainRs.Value("SeqCentroCusto"), mainRs.Value("Historico"), NORRARA.Numeros.ValorInt(mainRs.Value("ValorDif")), Val(mainRs.Value("Situacao"))}, String.Empty, False, True, "Código", "Lancto", True, True, False, String.Empty)
				AppSession.ProgressPopup.Update2(-1, False, String.Empty)
				Application.DoEvents()

				mainRs.MoveNext()
			Loop

			AppSession.ProgressPopup.Hide2()
		End If
		AppSession.GetDatabase().GravarLogEventos = True
		AppSession.ProgressPopup.Update(-1, String.Empty, False)
		mainRs = Nothing
		Application.DoEvents()

		ReportGrid.SetCol("MODULO", String.Empty, NORRARA.Visual.TiposDados.tdPreFixacao, True, 0, False, Nothing, False)
		ReportGrid.SetCol("LANCTO", String.Empty, NORRARA.Visual.TiposDados.tdPreFixacao, True, 0, False, Nothing, False)

		' With transfers, each period needs a Transferência column and a Saldo column. Weekly mode
		' with five weeks then adds ten columns, and with the two leading ones colCount becomes
		' 11, the last index.
		For colIndex = 1 To colCount + If(Not showTransfers, 0, colCount)
			ReportGrid.AddColText(String.Empty, NORRARA.Visual.TiposDados.tdPreFixacao, 0, True, String.Empty, 2, True, KnownColor.Transparent, KnownColor.Transparent, True, DataGridViewContentAlignment.NotSet)
		Next
		ReportGrid.AllowInsertRemoveRows = False
		colCount = CShort(ReportGrid.Cols - 1)
		' Level 0 puts sums on the group rows only, level 1 adds a row per child group, and level
		' 2 also lists each staged document.
		showDetails = Val(LevelCombo.Text) >= 1
		showDocuments = Val(LevelCombo.Text) >= 2
		' With transfers, row 0 is a sub-header holding "Transferência" and "Saldo" under each
		' period. The loops further down skip or start after it.
		If showTransfers Then
			ReportGrid.AddRow()
		End If
		row = 0
		currentDate = startDate
		colNumber = 1
		flag = True
		' The column steps by two with transfers, so col is always the Transferência column and
		' col + 1 the Saldo column. colNumber counts periods from 2 upward, which places January
		' at colNumber 2 in monthly mode.
		For col = 2 To colCount Step If(showTransfers, 2, 1)
			If Not showTransfers Then
				colNumber = CShort(col)
			ElseIf flag Then
				colNumber += 1
				flag = True
			Else
				flag = False
			End If

			If period = PeriodKind.Mensal Then
				' The month offset is counted from January of the selected year, so colNumber 4
				' gives March.
				colDate = DateAdd(DateInterval.Month, colNumber - 2, startDate)
				ReportGrid.ColHeader(col) = StrConv(MonthName(Month(colDate), True), VbStrConv.ProperCase)
			ElseIf period = PeriodKind.Semanal Then
				' For a month that starts on a Wednesday whose week ends on Saturday the 4th, the
				' header reads "Sem. 1 (1 a 4)" and currentDate moves on to the 5th.
				ReportGrid.ColHeader(col) = "Sem. " & CStr((colNumber - 2) + 1) & " (" & CStr(currentDate.Day) & " a " & CStr(NORRARA.DataHora.RetornaUltimoDiaSemana(currentDate).Day) & ")"
				' Only mode 3 (transfers without keepBalance) repeats the week header over the
				' Saldo column.
				If showTransfers And Not keepBalance Then
					ReportGrid.ColHeader(col + 1) = ReportGrid.ColHeader(col)
				End If
				currentDate = DateAdd(DateInterval.Day, 1, NORRARA.DataHora.RetornaUltimoDiaSemana(currentDate))
				colDate = currentDate
			Else
				ReportGrid.ColHeader(col) = "Dia " & CStr(currentDate.Day)
				currentDate = DateAdd(DateInterval.Day, 1, currentDate)
				colDate = currentDate
			End If

			' The tag marks period columns. Later IsDate checks use it to tell them apart from
			' Total columns and to date the opening balance. In weekly and daily mode currentDate
			' has already been advanced, so the tag holds the day after the column's period.
			ReportGrid.ColTag(col) = CStr(colDate)
			ReportGrid.ColAlign(col) = HorizontalAlignment.Right
			ReportGrid.ColType(col) = NORRARA.Visual.TiposDados.tdPreFixacao
			ReportGrid.ColMinWidth(col) = 65
			If showTransfers Then
				ReportGrid.ColAlign(col + 1) = HorizontalAlignment.Right
				ReportGrid.ColType(col + 1) = NORRARA.Visual.TiposDados.tdPreFixacao
				ReportGrid.ColMinWidth(col + 1) = 65
				ReportGrid.SetValue(row, col, "Transferência")
				ReportGrid.SetValue(row, col + 1, "Saldo")
				ReportGrid.ColTag(col + 1) = CStr(colDate)
			End If
		Next
		' This row later becomes "Previsão saldo final" and carries the running balance carried
		' into each column.
		openingRow = CShort(ReportGrid.AddRow())

		' Pass 1 reads groups of Tipo 1 and sums rows with Entrada = 1; pass 2 reads Tipo 2 with
		' Entrada = 0.
		For groupKind = 1 To 2
			If AppSession.GetDatabase().TBExecutaSql("SELECT Grupo, Descricao FROM FluxoCaixaGrupos WHERE " & AppSession.GetDatabase().MontaCriteriosSql(If(CompanyCombo.Text = "Todos", String.Empty, "Empresa=" & CStr(Val(CompanyCombo.Text))) & " AND Tipo=" & CStr(groupKind) & " AND Ativo<>0", True) & " GROUP BY Grupo, Descricao ORDER BY Grupo", mainRs, , False, String.Empty, False) > 0 Then
				' The second pass resumes the progress count where the first ended. With three
				' groups, pass 1 shows a maximum of 8 and advances 5, and pass 2 shows 12 and
				' advances 9.
				AppSession.ProgressPopup.Show(4 + mainRs.RecordCount * groupKind + groupKind, String.Empty, String.Empty, True, True)
				For progressStep = 1 To CShort(4 + mainRs.RecordCount * (groupKind - 1) + groupKind)
					AppSession.ProgressPopup.Update(-1, String.Empty, False)
				Next
				Do While Not mainRs.EOF
					row = ReportGrid.AddRow()
					itemNo = 1
					groupCode = CInt(Val(mainRs.Value("Grupo")))
					ReportGrid.SetValue(row, 0, CStr(Val(mainRs.Value("Grupo"))) & " - " & mainRs.Value("Descricao"))
					ReportGrid.SetValue(row, 1, "Totais")
					' Group 99 is handled as general. Its sub-query returns the group itself,
					' without the Ativo filter, and the extra row added here receives its values.
					isGeneral = (Val(mainRs.Value("Grupo")) = 99)

					If isGeneral Then
						sql = "SELECT Grupo, Descricao FROM FluxoCaixaGrupos WHERE Grupo=" & CStr(Val(mainRs.Value("Grupo"))) & " AND Tipo=" & CStr(groupKind) & " GROUP BY Grupo, Descricao"
						ReportGrid.AddRow()
					Else
						' Other groups take their active children through GrupoPai. Group 0 also
						' takes groups whose GrupoPai is null.
						sql = "SELECT Grupo, Descricao FROM FluxoCaixaGrupos WHERE (GrupoPai=" & CStr(Val(mainRs.Value("Grupo"))) & If(Val(mainRs.Value("Grupo")) = 0, " OR GrupoPai IS NULL", String.Empty) & ") AND Tipo=" & CStr(groupKind) & " AND Ativo<>0 GROUP BY Grupo, Descricao ORDER BY Grupo"
					End If

					If AppSession.GetDatabase().TBExecutaSql(sql, groupRs, , False, String.Empty, False) > 0 Then
						AppSession.ProgressPopup.Show2(groupRs.RecordCount, String.Empty)

						Do While Not groupRs.EOF
							' With details, each child gets its own row (the general group reuses
							' the row already added), and row points to it so the sums land there.
							' Without details, row stays on the parent row and the children's sums
							' add up in it.
							If showDetails Then
								If Not isGeneral Then
									ReportGrid.AddRow()
								End If
								row = ReportGrid.Rows - 1
								ReportGrid.SetValue(row, 0, "Empresa: " & CStr(groupCode) & " - Itens: " & CStr(itemNo) & " - " & groupRs.Value("Descricao"))
								itemNo += 1
							End If
							' With transfers, part 1 fills the Transferência columns and part 2
							' the Saldo columns. In split mode part 2 takes only transfer rows
							' dated no later than the value CDataDB returns when called with no
							' arguments; otherwise both parts take non-transfer rows.
							For part = 1 To If(showTransfers, 2, 1)
								fieldName = dateField
								extraCriteria = String.Empty
								If showTransfers Then
									If Not splitByType Or part = 1 Then
										extraCriteria = " AND Transferencia=0"
									ElseIf part = 2 Then
										extraCriteria = " AND (DataTransf<=" & AppSession.GetDatabase().CDataDB() & " AND Transferencia<>" & CStr(0) & ")"
									End If
								End If
								' The template uses %Month# and %Year# placeholders. In monthly
								' mode they become a month and a year, for example
								' MONTH(Vencimento)=3 AND YEAR(Vencimento)=2024. In weekly and
								' daily mode they hold the period's first and last dates.
								criteria = "Código=" & CStr(batchCode)
								If period = PeriodKind.Mensal Then
									criteria = criteria & " AND MONTH(" & fieldName & ")=%Month# AND YEAR(" & fieldName & ")=%Year#"
								ElseIf period = PeriodKind.Semanal Then
									criteria = criteria & " AND " & fieldName & ">=%Month# AND " & fieldName & "<=%Year#"
								Else
									criteria = criteria & " AND " & fieldName & ">=%Month# AND " & fieldName & "<=%Year#"
								End If
								criteria = criteria & " AND Grupo=" & CStr(Val(groupRs.Value("Grupo"))) & extraCriteria
								' EventoCR values 98 and 99 are left out except in mode 4.
								If Not includeSpecial Then
									criteria = criteria & " AND EventoCR<>" & CStr(99) & " AND EventoCR<>" & CStr(98) & " "
								End If
								criteria = criteria & " AND (Cancelada=" & CStr(0) & ")"
								criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)
								currentDate = startDate
								' currentDate restarts at startDate for each part so that column
								' and period stay aligned.
								For col = 2 + (part - 1) To colCount Step If(showTransfers, 2, 1)
									periodDate = currentDate
									If period = PeriodKind.Mensal Then
										periodCriteria = Replace(Replace(criteria, "%Month#", CStr(Month(periodDate))), "%Year#", CStr(Year(periodDate)))
									ElseIf period = PeriodKind.Semanal Then
										periodCriteria = Replace(Replace(criteria, "%Month#", AppSession.GetDatabase().CDataDB(CStr(periodDate), True)), "%Year#", AppSession.GetDatabase().CDataDB(CStr(NORRARA.DataHora.RetornaUltimoDiaSemana(periodDate)), True))
									Else
										periodCriteria = Replace(Replace(criteria, "%Month#", AppSession.GetDatabase().CDataDB(CStr(periodDate), True)), "%Year#", AppSession.GetDatabase().CDataDB(CStr(periodDate), True))
									End If
									' Each query returns five sums for one column: Valor (Natureza
									' 1), Valor2 (any other Natureza), Valor3 (Situacao 3), Valor4
									' (ValorDif) and Valor5 (Baixa 0). All summary rows read these
									' five values back from the cell tags.
									If AppSession.GetDatabase().TBExecutaSql("SELECT SUM(IIF(Natureza=" & CStr(1) & ",Valor,0)) AS Valor, SUM(IIF(Natureza<>1,Valor,0)) AS Valor2, SUM(IIF(Situacao=" & CStr(3) & ",Valor,0)) AS Valor3, SUM(ValorDif) AS Valor4, SUM(IIF(Baixa=" & CStr(0) & ",Valor,0)) AS Valor5 FROM FluxoCaixa WHERE " & AppSession.GetDatabase().MontaCriteriosSql(periodCriteria & " AND Entrada=" & CStr(If(groupKind = 1, 1, 0)), True), sumRs, , True, String.Empty, False) > 0 Then
										totalRow = CShort(row)
										' When documents are listed, column 1 of the total row
										' holds the document count; otherwise it shows the caption
										' "Totais".
										If Val(ReportGrid.TextMatrix(totalRow, 1)) <= 0 Then
											ReportGrid.SetValue(totalRow, 1, "Totais")
										End If
										' The net value is Valor minus Valor2. For example, 1500
										' with Natureza 1 and 400 with another Natureza show 1100.
										amount = CDbl(NORRARA.Numeros.ValorInt(sumRs.Value("Valor")) - NORRARA.Numeros.ValorInt(sumRs.Value("Valor2")))

										' Without details, the sibling groups all write into one
										' cell, so both the shown value and each tag value are
										' added to what the cell already holds.
										If Not showDetails Then
											amount = NORRARA.Numeros.ValEx(ReportGrid.TextMatrix(row, col)) + amount
											ReportGrid.SetValue(row, col, If(amount <> 0, NORRARA.Formatacao.Formata_Numeros(amount, 2, False), String.Empty))
											ReportGrid.CellTag(row, col) = NORRARA.XHtml.GravarTag("Valor", CStr(NORRARA.Numeros.ValorInt(sumRs.Value("Valor")) + NORRARA.Numeros.ValEx(NORRARA.XHtml.LerTag("Valor", ReportGrid.CellTag(row, col), False, , False))), False) &
												NORRARA.XHtml.GravarTag("Valor2", CStr(NORRARA.Numeros.ValorInt(sumRs.Value("Valor2")) + NORRARA.Numeros.ValEx(NORRARA.XHtml.LerTag("Valor2", ReportGrid.CellTag(row, col), False, , False))), False) &
												NORRARA.XHtml.GravarTag("Valor3", CStr(NORRARA.Numeros.ValorInt(sumRs.Value("Valor3")) + NORRARA.Numeros.ValEx(NORRARA.XHtml.LerTag("Valor3", ReportGrid.CellTag(row, col), False, , False))), False) &
												NORRARA.XHtml.GravarTag("Valor4", CStr(NORRARA.Numeros.ValorInt(sumRs.Value("Valor4")) + NORRARA.Numeros.ValEx(NORRARA.XHtml.LerTag("Valor4", ReportGrid.CellTag(row, col), False, , False))), False) &
												NORRARA.XHtml.GravarTag("Valor5", CStr(NORRARA.Numeros.ValorInt(sumRs.Value("Valor5")) + NORRARA.Numeros.ValEx(NORRARA.XHtml.LerTag("Valor5", ReportGrid.CellTag(row, col), False, , False))), False)
										Else
											ReportGrid.SetValue(row, col, If(amount <> 0, NORRARA.Formatacao.Formata_Numeros(amount, 2, False), String.Empty))
											ReportGrid.CellTag(row, col) = NORRARA.XHtml.GravarTag("Valor", CStr(NORRARA.Numeros.ValorInt(sumRs.Value("Valor"))), False) &
												NORRARA.XHtml.GravarTag("Valor2", CStr(NORRARA.Numeros.ValorInt(sumRs.Value("Valor2"))), False) &
												NORRARA.XHtml.GravarTag("Valor3", CStr(NORRARA.Numeros.ValorInt(sumRs.Value("Valor3"))), False) &
												NORRARA.XHtml.GravarTag("Valor4", CStr(NORRARA.Numeros.ValorInt(sumRs.Value("Valor4"))), False) &
												NORRARA.XHtml.GravarTag("Valor5", CStr(NORRARA.Numeros.ValorInt(sumRs.Value("Valor5"))), False)
										End If

										' Each staged document is merged into a row keyed by ": "
										' followed by text built from its Periodo code. Documents
										' with the same key share a row and their values add up.
										If showDocuments Then
											If AppSession.GetDatabase().TBExecutaSql("SELECT * FROM FluxoCaixa WHERE " & AppSession.GetDatabase().MontaCriteriosSql(periodCriteria & " AND Entrada=" & CStr(If(groupKind = 1, 1, 0)), True) & " ORDER BY Vencimento, Lancto", detailRs, , True, String.Empty, False) > 0 Then
												Do While Not detailRs.EOF

													cellText = String.Empty
													moduleCode = Val(detailRs.Value("Periodo"))
													If moduleCode = 0 Then
														cellText = CStr(cellText & detailRs.Value("Lancto"))
													ElseIf moduleCode = 1 Then
														cellText = CStr(cellText & detailRs.Value("Doc.") & "*" & NORRARA.Numeros.ValorInt(detailRs.Value("Lancto")) & If(Val(detailRs.Value("CodPessoa")) = 0, String.Empty, "*" & CStr(Val(detailRs.Value("CodPessoa"))) & " - " & detailRs.Value("NomePessoa")))
													ElseIf moduleCode = 2 Then
														cellText = CStr(cellText & detailRs.Value("Doc.") & "*" & detailRs.Value("Lancto") & If(Val(detailRs.Value("CodPessoa")) = 0, String.Empty, "*" & CStr(Val(detailRs.Value("CodPessoa"))) & " - " & detailRs.Value("NomePessoa")))
													ElseIf moduleCode = 98 Then
														cellText = CStr(cellText & detailRs.Value("Lancto") & If(Val(detailRs.Value("CodPessoa")) = 0, String.Empty, "*" & CStr(Val(detailRs.Value("CodPessoa"))) & " - " & detailRs.Value("NomePessoa")))
													ElseIf moduleCode = 4 Then
														cellText = CStr(cellText & detailRs.Value("Lancto") & If(Val(detailRs.Value("CodPessoa")) = 0, String.Empty, "*" & CStr(Val(detailRs.Value("CodPessoa"))) & " - " & detailRs.Value("NomePessoa")))
													ElseIf moduleCode = 12 Then
														cellText = CStr(cellText & detailRs.Value("Lancto"))
													ElseIf moduleCode = 6 Then
														cellText = CStr(cellText & detailRs.Value("Lancto") & If(Trim(CStr(detailRs.Value("Numero"))) = String.Empty, String.Empty, " - " & detailRs.Value("Numero")))
													ElseIf moduleCode = 7 Then
														cellText = CStr(cellText & detailRs.Value("Lancto") & If(Trim(CStr(detailRs.Value("CodDoc"))) = String.Empty, String.Empty, " - " & detailRs.Value("CodDoc")) & If(Trim(CStr(detailRs.Value("Especie"))) = String.Empty, String.Empty, " - " & detailRs.Value("Especie")) & If(Trim(CStr(detailRs.Value("Numero"))) = String.Empty, String.Empty, " - " & detailRs.Value("Numero")))
													Else
														cellText = Trim(CStr(detailRs.Value("Descricao")))
													End If

													cellText = Trim(cellText)
													cellText = ": " & cellText
													' Row 0 is the header or opening row and
													' FindRowByText returns 0 when nothing matches, so
													' any result of 0 or less means a new row is needed.
													targetRow = FindRowByText(cellText)
													If targetRow <= 0 Then
														targetRow = ReportGrid.AddRow()
														' Adds one to the document count in the total row. A
														' caption of "Totais" reads as 0, so the first
														' document shows 1.
														ReportGrid.SetValue(totalRow, 1, Val(ReportGrid.TextMatrix(totalRow, 1)) + 1)
														If Val(ReportGrid.TextMatrix(totalRow, 1)) <= 0 Then
															ReportGrid.SetValue(totalRow, 1, "Totais")
														End If
														ReportGrid.SetValue(targetRow, 0, cellText)
														ReportGrid.SetValue(targetRow, 1, NORRARA.Formatacao.TextoCaixaAlta(CStr(detailRs.Value("MODULO"))))

														' These keys are the ones OpenSelectedRecord reads.
														' The MODULO tag stores Periodo, which is the value
														' the open-record cases switch on.
														ReportGrid.CellTag(targetRow, 0) = NORRARA.XHtml.GravarTag("MODULO", CStr(Val(detailRs.Value("Periodo"))), False) &
															NORRARA.XHtml.GravarTag("Lancto", CStr(detailRs.Value("Lancto")), False) &
															NORRARA.XHtml.GravarTag("Doc.", CStr(detailRs.Value("Doc.")), False) &
															NORRARA.XHtml.GravarTag("CodPessoa", CStr(Val(detailRs.Value("CodPessoa"))), False) &
															NORRARA.XHtml.GravarTag("Numero", CStr(detailRs.Value("Numero")), False) &
															NORRARA.XHtml.GravarTag("CodDoc", CStr(detailRs.Value("CodDoc")), False) &
															NORRARA.XHtml.GravarTag("Especie", CStr(detailRs.Value("Especie")), False)
													End If
													cellText = String.Empty
													' Situacao 1 adds the suffix " - Crédito" and
													' Situacao 3 adds " - Empréstimo" after the amount.
													situation = Val(detailRs.Value("Situacao"))
													If situation = 1 Then
														cellText = " - Crédito"
													ElseIf situation = 3 Then
														cellText = " - Empréstimo"
													End If

													amount = ParseAmount(ReportGrid.TextMatrix(targetRow, col))
													' Natureza 1 counts as positive and any other value
													' as negative. A cell showing 200,00 that receives a
													' Natureza 2 document of 50 becomes 150,00.
													signedValue = CDbl(NORRARA.Numeros.ValorInt(If(Val(detailRs.Value("Natureza")) = 1, NORRARA.Numeros.ValorInt(detailRs.Value("Valor")), -NORRARA.Numeros.ValorInt(detailRs.Value("Valor")))))
													ReportGrid.SetValue(targetRow, col, NORRARA.Formatacao.Formata_Numeros(amount + signedValue, 2, False) & cellText)
													detailRs.MoveNext()
												Loop
											End If

											detailRs = Nothing

										End If
									Else
										' A SUM query that returns no rows leaves the cell blank.
										ReportGrid.SetValue(row, col, String.Empty)
									End If

									sumRs = Nothing
									' Advances currentDate by the same step the header loop used,
									' so each column queries its own period.
									If period = PeriodKind.Mensal Then
										currentDate = DateAdd(DateInterval.Month, 1, currentDate)
									ElseIf period = PeriodKind.Semanal Then
										currentDate = DateAdd(DateInterval.Day, 1, NORRARA.DataHora.RetornaUltimoDiaSemana(currentDate))
									Else
										currentDate = DateAdd(DateInterval.Day, 1, currentDate)
									End If

								Next
							Next
							AppSession.ProgressPopup.Update2(-1, False, String.Empty)
							groupRs.MoveNext()
						Loop
					End If
					AppSession.ProgressPopup.Update(-1, String.Empty, False)
					groupRs = Nothing
					mainRs.MoveNext()
				Loop
				AppSession.ProgressPopup.Hide2()
			End If
			AppSession.ProgressPopup.Update(-1, String.Empty, False)
			targetRow = ReportGrid.Rows - 1
			' After the incoming pass, the Diferença row adds up, for each column, the positive
			' "Valor" tags of every row above it.
			If groupKind = 1 Then
				row = ReportGrid.AddRow()
				ReportGrid.SetValue(row, 1, "Diferença")
				For col = 2 To ReportGrid.Cols - 1
					total = 0
					For idx = 1 To targetRow
						amount = NORRARA.Numeros.ValEx(NORRARA.XHtml.LerTag("Valor", ReportGrid.CellTag(idx, col), False, , False))
						If amount > 0 Then
							total += amount
						End If
					Next
					ReportGrid.SetValue(row, col, If(total <> 0, NORRARA.Formatacao.Formata_Numeros(total, 2, False), String.Empty))
				Next
				differenceRow = CShort(row)
			End If
		Next
		mainRs = Nothing

		' Remembers the last period column before one Total column is added (two with transfers).
		lastDataCol = CShort(ReportGrid.Cols - 1)
		ReportGrid.AddColText(String.Empty, NORRARA.Visual.TiposDados.tdPreFixacao, 0, True, String.Empty, 2, True, KnownColor.Transparent, KnownColor.Transparent, True, DataGridViewContentAlignment.NotSet)
		If showTransfers Then
			ReportGrid.AddColText(String.Empty, NORRARA.Visual.TiposDados.tdPreFixacao, 0, True, String.Empty, 2, True, KnownColor.Transparent, KnownColor.Transparent, True, DataGridViewContentAlignment.NotSet)
		End If
		row = 0
		For colIndex = 2 To CShort(ReportGrid.Cols - 1)
			ReportGrid.ColAlign(colIndex) = HorizontalAlignment.Center
		Next
		' Shades every Saldo column (odd index from 3) yellow.
		If showTransfers Then
			For col = 3 To ReportGrid.Cols - 1 Step 2
				For row = 0 To ReportGrid.Rows - 1
					ReportGrid.CellBackColor(row, col) = Color.Yellow
				Next
			Next
			row = 0
		End If

		For part = 1 To If(showTransfers, 2, 1)
			col = lastDataCol + part
			ReportGrid.ColMinWidth(col) = 65
			ReportGrid.ColHeader(col) = "Total"
			If showTransfers Then
				ReportGrid.SetValue(0, col, If(part = 1, "Transferência", "Saldo"))
			End If
			ReportGrid.ColAlign(col) = HorizontalAlignment.Right
			ReportGrid.ColType(col) = NORRARA.Visual.TiposDados.tdPreFixacao
			' Rows are scanned bottom-up, and row 0 is skipped when it is the transfer sub-header.
			' Cells that hold text but parse as zero are cleared before each row total is summed
			' into the Total column of the same parity.
			For row = ReportGrid.Rows - 1 To If(showTransfers, 1, 0) Step -1
				flag = Trim(ReportGrid.TextMatrix(row, 0)) <> String.Empty
				If flag Then
					If Not showDocuments Then
						flag = Strings.Left(ReportGrid.TextMatrix(row, 0), 3) <> "Totais"
					Else
						flag = Strings.Left(ReportGrid.TextMatrix(row, 0), 1) <> " - Itens: "
					End If
				End If
				If flag Then
					If showDetails Then
						ReportGrid.SetRowBackColor(row, Color.SeaShell)
					End If
				End If

				total = 0
				colNumber = CShort(2 + (part - 1))
				For col = colNumber To lastDataCol Step If(showTransfers, 2, 1)
					If Trim(ReportGrid.TextMatrix(row, col)) <> String.Empty AndAlso ParseAmount(ReportGrid.TextMatrix(row, col)) = 0 Then
						ReportGrid.SetValue(row, col, String.Empty)
					End If
					total += ParseAmount(ReportGrid.TextMatrix(row, col))
				Next

				ReportGrid.SetValue(row, CShort(lastDataCol + part), If(total <> 0, NORRARA.Formatacao.Formata_Numeros(total, 2, False), String.Empty))
			Next
		Next

		' Marks the last row with group data, so the summary loops below never read their own
		' rows.
		targetRow = ReportGrid.Rows - 1
		ReportGrid.SetRowBackColor(differenceRow, Color.LightGreen)
		row = ReportGrid.AddRow()
		' The Entrada row subtracts every positive Valor2 tag. Tags of 300 and 200 give -500.
		ReportGrid.SetValue(row, 1, "Entrada")
		For col = 2 To ReportGrid.Cols - 1
			total = 0
			For idx = 1 To targetRow
				' The appended space makes Left return a character even when column 1 is empty.
				' Rows whose caption starts with "-" are skipped.
				If Strings.Left(ReportGrid.TextMatrix(idx, 1) & " ", 1) <> "-" Then
					amount = NORRARA.Numeros.ValEx(NORRARA.XHtml.LerTag("Valor2", ReportGrid.CellTag(idx, col), False, , False))
					If amount > 0 Then
						total -= amount
					End If
				End If
			Next
			ReportGrid.SetValue(row, col, If(total <> 0, NORRARA.Formatacao.Formata_Numeros(total, 2, False), String.Empty))
		Next

		ReportGrid.SetRowBackColor(row, Color.LightCoral)

		row = ReportGrid.AddRow()
		' The Saída row adds up Valor minus Valor2 over the period columns only. Its Total columns
		' are filled by the next loop.
		ReportGrid.SetValue(row, 1, "Saída")
		For col = 2 To ReportGrid.Cols - If(showTransfers, 3, 2)
			total = 0
			For idx = 1 To targetRow
				If Strings.Left(ReportGrid.TextMatrix(idx, 1) & " ", 1) <> "-" Then
					amount = NORRARA.Numeros.ValEx(NORRARA.XHtml.LerTag("Valor", ReportGrid.CellTag(idx, col), False, , False)) - NORRARA.Numeros.ValEx(NORRARA.XHtml.LerTag("Valor2", ReportGrid.CellTag(idx, col), False, , False))
					If amount <> 0 Then
						total += amount
					End If
				End If
			Next
			ReportGrid.SetValue(row, col, If(total <> 0, NORRARA.Formatacao.Formata_Numeros(total, 2, False), String.Empty))
		Next

		ReportGrid.SetRowBackColor(row, Color.WhiteSmoke)

		' Recomputes the Total columns of the Entrada and Saída rows by column parity. With
		' transfers, the Transferência total goes in the next-to-last column and the Saldo total
		' in the last.
		For row = ReportGrid.Rows - 2 To ReportGrid.Rows - 1
			For groupKind = 1 To If(showTransfers, 2, 1)
				total = 0
				For col = (2 + groupKind) - 1 To ReportGrid.Cols - If(showTransfers, 3, 2) Step If(showTransfers, 2, 1)
					total += ParseAmount(ReportGrid.TextMatrix(row, col))
				Next
				ReportGrid.SetValue(row, ReportGrid.Cols - If(groupKind = 1 And showTransfers, 2, 1), If(total <> 0, NORRARA.Formatacao.Formata_Numeros(total, 2, False), String.Empty))
			Next
		Next

		row = openingRow
		targetRow = ReportGrid.Rows - 1

		ReportGrid.SetValue(row, 1, "Previsão saldo final")

		col = 2
		' The opening balance is dated by the first period column's tag. Checking ExtraOptionCheck
		' forces it to 0.
		If IsDate(ReportGrid.ColTag(col)) Then
			If ExtraOptionCheck.Checked Then
				openingBalance = 0
			Else
				openingBalance = BillingCalculator.GetBalanceAsOfDate(-1, False, True, CDate(ReportGrid.ColTag(col)))
			End If
		Else
			openingBalance = 0
		End If
		' When the balance is 0, the cell shows "Totais" instead of a number.
		ReportGrid.SetValue(row, col, If(openingBalance <> 0, NORRARA.Formatacao.Formata_Numeros(openingBalance, 2, False), "Totais"))
		If showTransfers Then
			ReportGrid.SetValue(row, col + 1, If(openingBalance <> 0, NORRARA.Formatacao.Formata_Numeros(openingBalance, 2, False), "Totais"))
		End If
		' Clears the remaining cells of the opening row. The next loop fills them with the balance
		' carried in from earlier columns.
		For col = 2 + If(showTransfers, 2, 1) To ReportGrid.Cols - 1
			ReportGrid.SetValue(row, col, String.Empty)
		Next

		ReportGrid.SetRowBackColor(row, Color.LightBlue)

		row = ReportGrid.AddRow()
		ReportGrid.SetValue(row, 1, "Saldo Final")
		' The running balance starts at openingBalance and adds the Saída row, which targetRow
		' points to at this stage, for each dated column; Total columns have no date tag and add
		' nothing. With an opening balance of 1000 and Saída values of 200 and -50, Saldo Final
		' reads 1200 and 1150, and the opening row shows 1200 in the second column.
		For part = 1 To If(showTransfers, 2, 1)
			total = openingBalance
			colNumber = CShort(2 + (part - 1))
			For col = colNumber To ReportGrid.Cols - 1 Step If(showTransfers, 2, 1)
				If col > colNumber Then
					ReportGrid.SetValue(openingRow, col, If(total <> 0, NORRARA.Formatacao.Formata_Numeros(total, 2, False), String.Empty))
				End If
				If IsDate(ReportGrid.ColTag(col)) Then
					total += NORRARA.Numeros.ValEx(ReportGrid.TextMatrix(targetRow, col))
				End If
				ReportGrid.SetValue(row, col, If(total <> 0, NORRARA.Formatacao.Formata_Numeros(total, 2, False), String.Empty))
			Next
		Next

		ReportGrid.SetRowBackColor(row, Color.LightBlue)

		' With transfers, three more rows are added: Empréstimo adds up the Valor5 tags,
		' Empréstimo (valor) the Valor3 tags and Juros the Valor4 tags.
		If showTransfers Then
			row = ReportGrid.AddRow()
			ReportGrid.SetValue(row, 1, "Empréstimo")
			For col = 2 To ReportGrid.Cols - 1
				total = 0
				For idx = 1 To targetRow
					If Strings.Left(ReportGrid.TextMatrix(idx, 1) & " ", 1) <> "-" Then
						amount = NORRARA.Numeros.ValEx(NORRARA.XHtml.LerTag("Valor5", ReportGrid.CellTag(idx, col), False, , False))
						If amount <> 0 Then
							total += amount
						End If
					End If
				Next
				ReportGrid.SetValue(row, col, If(total <> 0, NORRARA.Formatacao.Formata_Numeros(total, 2, False), String.Empty))
			Next
			row = ReportGrid.AddRow()
			ReportGrid.SetValue(row, 1, "Empréstimo (valor)")
			For col = 2 To ReportGrid.Cols - 1
				total = 0
				For idx = 1 To targetRow
					If Strings.Left(ReportGrid.TextMatrix(idx, 1) & " ", 1) <> "-" Then
						amount = NORRARA.Numeros.ValEx(NORRARA.XHtml.LerTag("Valor3", ReportGrid.CellTag(idx, col), False, , False))
						If amount <> 0 Then
							total += amount
						End If
					End If
				Next
				ReportGrid.SetValue(row, col, If(total <> 0, NORRARA.Formatacao.Formata_Numeros(total, 2, False), String.Empty))
			Next
			row = ReportGrid.AddRow()
			ReportGrid.SetValue(row, 1, "Juros")
			For col = 2 To ReportGrid.Cols - 1
				total = 0
				For idx = 1 To targetRow
					If Strings.Left(ReportGrid.TextMatrix(idx, 1) & " ", 1) <> "-" Then
						amount = NORRARA.Numeros.ValEx(NORRARA.XHtml.LerTag("Valor4", ReportGrid.CellTag(idx, col), False, , False))
						If amount <> 0 Then
							total += amount
						End If
					End If
				Next
				ReportGrid.SetValue(row, col, If(total <> 0, NORRARA.Formatacao.Formata_Numeros(total, 2, False), String.Empty))
			Next

			' Replaces the Total cells of the last two rows with sums of their period columns by
			' parity.
			For row = ReportGrid.Rows - 2 To ReportGrid.Rows - 1
				For groupKind = 1 To 2
					total = 0
					For col = (2 + groupKind) - 1 To ReportGrid.Cols - 3 Step 2
						total += ParseAmount(ReportGrid.TextMatrix(row, col))
					Next
					ReportGrid.SetValue(row, ReportGrid.Cols - If(groupKind = 1, 2, 1), If(total <> 0, NORRARA.Formatacao.Formata_Numeros(total, 2, False), String.Empty))
				Next
			Next
			' Mode 1 keeps both column kinds visible. Mode 2 hides the odd Saldo columns from 3,
			' and mode 3 hides the even Transferência columns from 2.
			If Not splitByType Or Not keepBalance Then
				For col = 2 + If(splitByType, 0, 1) To ReportGrid.Cols - 1 Step 2
					ReportGrid.ColVisible(col) = False
				Next
			End If
		End If

		' Deletes this build's staged rows with logging off, the same way staging started.
		AppSession.GetDatabase().GravarLogEventos = False
		AppSession.GetDatabase().TBExecutaSql("DELETE FROM FluxoCaixa WHERE Código=" & CStr(batchCode), False)
		AppSession.GetDatabase().GravarLogEventos = True
		AppSession.ProgressPopup.Update(-1, String.Empty, False)

		AppSession.ProgressPopup.Hide(True)

		Application.DoEvents()

		' Moves the current cell to the top-left corner.
		If ReportGrid.Rows > 0 Then
			ReportGrid.Row = 0
			ReportGrid.Col = 0
		End If
		ReportGrid.AutoRedraw = True
		SetPendingState(False)
		Me.Enabled = True
		NORRARA.Visual.Forms.Cursor(Nothing)

		Exit Sub
' Shows the error, deletes the staged batch and restores the form, cursor and grid.
ErrorHandler:
		Dim ex As Exception = Err.GetException()

		NORRARA.Geral.ExibeErros(ex, String.Empty)
		AppSession.GetDatabase().GravarLogEventos = False
		AppSession.GetDatabase().TBExecutaSql("DELETE FROM FluxoCaixa WHERE Código=" & CStr(batchCode), False)
		AppSession.GetDatabase().GravarLogEventos = True
		Me.Enabled = True
		NORRARA.Visual.Forms.Cursor(Nothing)
		SetPendingState(False)
		ReportGrid.AutoRedraw = True
	End Sub

	''' <summary>
	''' WinForms raises CheckedChanged on the radio being cleared and on the one being checked. All
	''' three radios go through one layout routine.
	''' </summary>
	Private Sub MonthlyRadio_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MonthlyRadio.CheckedChanged
		WeeklyRadio_CheckedChanged(WeeklyRadio, New System.EventArgs())
	End Sub

	Private Sub DailyRadio_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DailyRadio.CheckedChanged
		WeeklyRadio_CheckedChanged(WeeklyRadio, New System.EventArgs())
	End Sub

	''' <summary>
	''' Monthly mode hides the month combo and moves the year combo into its place. The other modes
	''' put the year combo three pixels to the right of the month combo.
	''' </summary>
	Private Sub WeeklyRadio_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles WeeklyRadio.CheckedChanged
		If MonthlyRadio.Checked Then
			MonthCombo.Visible = False
			YearCombo.Left = MonthCombo.Left
		Else
			MonthCombo.Visible = True
			YearCombo.Left = MonthCombo.Left + MonthCombo.Width + 3
		End If

		SetPendingState(True)
	End Sub

	''' <summary>
	''' Only export mode builds an HTML page here, with a header that lists the period, mode and
	''' company. Every other mode goes straight to FinishPrintOutput. A mode of -1 means the user
	''' cancelled.
	''' </summary>
	Private Sub PrintPreviewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintPreviewButton.Click
		If ReportGrid.Rows <= 0 Then
			NORRARA.Geral.MsgBox("Não há nenhum registro para impressão/exportação!", MsgBoxStyle.Information, String.Empty)
			Exit Sub
		End If

		Dim printOptions As Object = Nothing
		Dim printMode As NORRARA.Visual.ModosImpressao
		printMode = ReportHelper.SelectPrintMode(False, True, printOptions, Me.Name, False, False)
		If printMode = -1 Then Exit Sub

		NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor)
		Enabled = False

		AppHost.AppSession.PrintPreviewForm.Initialize(printMode, True)

		Dim html As String = String.Empty

		If printMode = NORRARA.Visual.ModosImpressao.Exportar Then

			Dim title As String
			Dim subtitle As String
			Dim header As ReportHelper.ReportHeader = Nothing

			title = "Fluxo de Caixa" & If(MonthlyRadio.Checked, " - Mensal", If(WeeklyRadio.Checked, " - Semanal", " - Diária"))

			subtitle = "Fluxo de Caixa" & If(MonthlyRadio.Checked, " - Mensal", If(WeeklyRadio.Checked, " - Semanal", " - Diária"))

			' The period in the header is the year in monthly mode and month/year otherwise.
			html = ReportGrid.ExportHtml(title, String.Empty, False, True, False, ReportHelper.BuildReportHeader(subtitle, CStr("Função:<br>Fluxo de caixa<br>BR<br>Período:<br>" & If(MonthlyRadio.Checked, CObj(Val(YearCombo.Text)), StrConv(NORRARA.Formatacao.Format(CStr(CDate("01/" & CStr(Val(MonthCombo.Text)) & "/" & CStr(Val(YearCombo.Text)))), "mmmm/aaaa", False), VbStrConv.ProperCase)) & "<br>" & "Quadros:<br>" & StatusCombo.Text & "<br>" & "Empresa:<br>" & If(CompanyCombo.Text = "Todos", "Todas as empresas", CompanyCombo.Text) & "<br>"), True, -1, True, True, True, False, False, header), 8, String.Empty, String.Empty, String.Empty, False, False, String.Empty)

			' Turns ": " into ":&nbsp;" so the space after the colon of each document key survives
			' in HTML.
			AppHost.AppSession.PrintPreviewForm.AddPage(Replace(html, ": ", Replace(": ", " ", "&nbsp;")), String.Empty, True, False)
			html = String.Empty

		End If

		NORRARA.Visual.Forms.Cursor(Nothing)
		Enabled = True

		ReportHelper.FinishPrintOutput(printMode, True, False, False, String.Empty, False)

		BringToFront()
		NORRARA.Visual.Forms.Foco(Me, True, True)
	End Sub

	''' <summary>
	''' The grid's long-running operations are shown through the shared progress popup.
	''' </summary>
	Private Sub ReportGrid_ProcessStarting(ByVal maximum As Integer) Handles ReportGrid.ProcessStarting
		AppSession.ProgressPopup.Show(maximum, String.Empty, String.Empty, True, True)
	End Sub

	Private Sub ReportGrid_ProcessFinished(ByVal maximum As Integer) Handles ReportGrid.ProcessFinished
		AppSession.ProgressPopup.Hide(True)
	End Sub

	Private Sub ReportGrid_IsProcessing(ByVal message As String) Handles ReportGrid.IsProcessing
		AppSession.ProgressPopup.Update(-1, message, False)
	End Sub

	''' <summary>
	''' Switches the output mode to spreadsheet for one preview run and then sets it back to
	''' printer.
	''' </summary>
	Private Sub PrintButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintButton.Click
		AppSession.OutputMode = NORRARA.Visual.TiposSaida.Planilha
		PrintPreviewButton_Click(PrintPreviewButton, New System.EventArgs())
		AppSession.OutputMode = NORRARA.Visual.TiposSaida.Impressora
	End Sub

	''' <summary>
	''' Shows either the loading label or the grid and print buttons, so a stale grid can never be
	''' printed. DoEvents repaints at once, even inside BuildReport.
	''' </summary>
	Private Sub SetPendingState(ByVal pending As Boolean)
		If pending Then
			LoadingLabel.Visible = True
			ReportGrid.Visible = False
			PrintButton.Visible = False
			PrintPreviewButton.Visible = False
		Else
			LoadingLabel.Visible = False
			ReportGrid.Visible = True
			ReportGrid.AutoRedraw = True
			PrintButton.Visible = True
			PrintPreviewButton.Visible = True
		End If
		Application.DoEvents()
	End Sub

	''' <summary>
	''' Removes parentheses before parsing, so "(150,00)" reaches ValEx as "150,00".
	''' </summary>
	Private Function ParseAmount(ByVal value As String) As Double
		Return NORRARA.Numeros.ValEx(Trim(Replace(Replace(value, "(", String.Empty), ")", String.Empty)))
	End Function

	''' <summary>
	''' Does a case-insensitive, trimmed match against column 0 and returns the first matching row.
	''' It returns 0 when nothing matches, so callers treat 0 or less as not found.
	''' </summary>
	Private Function FindRowByText(ByVal value As String) As Integer
		value = UCase(Trim(value))
		For rowIndex As Short = 0 To CShort(ReportGrid.Rows - 1)
			If Trim(UCase(ReportGrid.TextMatrix(rowIndex, 0))) = value Then
				Return rowIndex
			End If
		Next
		Return 0
	End Function

End Class
