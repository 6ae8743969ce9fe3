' A query form with two modes, Simulação and Cliente, that fills a grid or sends the same query to
' print preview, filtered by name text and a branch choice. Load calls Initialize, which fills the
' combos and creates the grid binder. Setting the mode rebuilds the checked field list. Both
' buttons go through RunQuery, which stores the preview flag and resets queryFailed, then hands
' off by mode to RunSimulationQuery or RunClientQuery. Those two read printRequested and set
' queryFailed on error, and RunQuery then decides whether to restyle the form or finish print
' output. Double-clicking a grid row opens the vly form.
Imports NORRARA
Imports NORRARA.Visual

Partial Public NotInheritable Class QueryForm7

#Region " Variáveis "

	''' <summary>
	''' Set only on preview runs, from the print dialog; RunQuery later passes it to
	''' FinishPrintOutput.
	''' </summary>
	Private printMode As ModosImpressao
	''' <summary>
	''' printRequested carries the preview flag to the argument-less query methods; gridBinder is
	''' created in Initialize and must exist before a grid query runs.
	''' </summary>
	Private printRequested As Boolean, gridBinder As GridBinder
	''' <summary>
	''' Reset at the start of every RunQuery and set only by the query methods' error handlers.
	''' </summary>
	Private queryFailed As Boolean
	''' <summary>
	''' RunQuery reads this to decide whether a successful grid query restyles the form.
	''' </summary>
	Public vConsultaOk As SituacaoConsultas

#End Region

#Region " Inicialização da classe "

	Private Sub ModeCombo_SelectedIndexChanged(ByVal sender As Object, _
			   ByVal e As System.EventArgs) _
			   Handles ModeCombo.SelectedIndexChanged

		' Clearing first keeps the previous mode's entries from piling up.
		Me.ResultList.Items.Clear()
		FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.aSituacaoAlterada)

		' Any index other than 0 or 1 leaves the list empty.
		Select Case Me.ModeCombo.SelectedIndex

			Case 0
				Me.ResultList.Items.Add("SIMULACAO.SIM_Numero", "Número", String.Empty)
				Me.ResultList.Items.Add("SIMULACAO.SIM_Vigencia", "Vigência", String.Empty)

			Case 1
				Me.ResultList.Items.Add("SIMULACAO.SIM_crc_Numero", "Número", String.Empty)
				Me.ResultList.Items.Add("Cliente.CLI_Nome", "Nome", String.Empty)

		End Select

		' Each entry starts checked, so by default every field added here is joined into the
		' query.
		Me.ResultList.CheckAll(True)

	End Sub

	Private Sub QueryButton_Click(ByVal sender As Object, _
			   ByVal e As System.EventArgs) _
			   Handles QueryButton.Click
		RunQuery(False)
	End Sub

	Private Sub PreviewButton_Click(ByVal sender As Object, _
			   ByVal e As System.EventArgs) _
			   Handles PreviewButton.Click
		RunQuery(True)
	End Sub

#End Region

#Region " Rotinas de execução "

	Private Sub RunQuery(ByVal preview As Boolean)

		printRequested = preview
		queryFailed = False
		' Disabling the form keeps either button from starting a second run while this one is in
		' progress.
		Me.Enabled = False

		Select Case Me.ModeCombo.SelectedIndex

			Case 0
				If (preview) Then
					printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
					' A result of -1 means no print mode was chosen, so the run stops before any
					' query and the form is enabled again.
					If printMode = -1 Then
						Me.Enabled = True
						Exit Sub
					End If
				End If
				RunSimulationQuery()

			Case 1
				If (preview) Then
					printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
					If printMode = -1 Then
						Me.Enabled = True
						Exit Sub
					End If
				End If
				RunClientQuery()

		End Select

		Me.Enabled = True
		' The first-query style is applied only after a successful grid query that followed a
		' change of mode.
		If Not queryFailed And Not preview And vConsultaOk = SituacaoConsultas.aSituacaoAlterada Then FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.aPrimeiraConsulta)

		' A failed preview skips FinishPrintOutput.
		If preview And Not queryFailed Then ReportHelper.FinishPrintOutput(printMode, True, False, False, String.Empty, False)

		BringToFront()
		Forms.Foco(Me, True, True)

	End Sub

#End Region

#Region " Operações "

	Private Sub QueryForm7_Load(ByVal sender As Object, _
			   ByVal e As System.EventArgs) _
			   Handles MyBase.Load
		Icon = ResourceLoader.LoadIcon("cpo.ico", 0)
		AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Text, Name, False)
		Initialize(False)
	End Sub

	Private Sub QueryForm7_FormClosed(ByVal sender As Object, _
			   ByVal e As System.Windows.Forms.FormClosedEventArgs) _
			   Handles Me.FormClosed
		AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Text, Name, False)
		MyBase.Dispose()
	End Sub

#End Region

#Region " Propriedades do formulário "

	Public Shadows Sub Initialize(Optional ByVal reload As Boolean = False)

		' A Static local in an instance method lasts as long as the form, so later calls do
		' nothing unless reload is True.
		Static initialized As Boolean

		If (reload) OrElse Not initialized Then

			' The "Todas" entry is the value the query methods compare against to leave out the
			' branch criterion.
			Forms.MontaListaColecao(Me.BranchCombo, AccountingRules.LoadSelectItems(False), True, "Todas")

			Me.ModeCombo.Items.Clear()
			Me.ModeCombo.Items.Add("Simulação")
			Me.ModeCombo.Items.Add("Cliente")
			' Items.Clear sets the index to -1, so this assignment always changes it and fires
			' ModeCombo_SelectedIndexChanged, which fills ResultList.
			Me.ModeCombo.SelectedIndex = 0

			gridBinder = New GridBinder()
			gridBinder.Initialize(Me.ReportGrid, False)

			FormStateHelpers.HookFormClosingSave(Me)
			initialized = True

		End If

	End Sub

#End Region

#Region " Processamento final "

	Private Sub RunSimulationQuery()

		' Any error in building or running the query is shown here and flagged, so RunQuery
		' re-enables the form but neither marks the query as run nor finishes the print output.
		On Error GoTo ResposeMode

		Dim crp As String
		' The filter's single quotes are doubled, so O'Neil becomes O''Neil. Val takes the leading
		' number of the branch text, so "12 - Norte" gives 12.
		crp = If(Me.FilterText.Text <> String.Empty, _
				  "Cliente.CLI_Nome Like " & AppSession.GetDatabase().CarLike & Replace(Me.FilterText.Text, "'", "''") & AppSession.GetDatabase().CarLike & " and ", _
				  String.Empty) & _
			  If(Me.BranchCombo.Text <> "Todas", _
				  "SIMULACAO.SIM_crc_TipoAplicacaoCodigo = " & Val(Me.BranchCombo.Text), _
				  String.Empty)

		crp = AppSession.GetDatabase().MontaCriteriosSql(crp, True)

		Dim cmp As String, ord As String
		cmp = FormStateHelpers.JoinCheckedItemNames(Me.ResultList, True, String.Empty)
		ord = "Select " & crp & ", " & cmp

		If (printRequested) Then

			' Print preview and grid receive the same source name, query text and column array, so
			' both show the same layout.
			AppHost.AppSession.PrintPreviewForm().ConfigureSource("XPESVLRTRIMESTRE", ord, _
						   New String() {"crc", New String("@"c, 40) & "Simulador", "crc", New String("@"c, 40) & "Simulador"}, _
						   String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

		Else

			gridBinder.Fill("XPESVLRTRIMESTRE", ord, _
							New String() {"crc", New String("@"c, 40) & "Simulador", "crc", New String("@"c, 40) & "Simulador"}, _
							True, True, Nothing)

		End If

		Exit Sub

ResposeMode:

		queryFailed = True
		Geral.ExibeErros(Err.GetException, String.Empty)

	End Sub

#End Region

#Region " Processamento final "

	Private Sub RunClientQuery()

		On Error GoTo ResposeMode

		Dim sql As String, ord As String

		Dim crp As String
		crp = If(Me.FilterText.Text <> String.Empty, _
				  "Cliente.CLI_Nome Like " & AppSession.GetDatabase().CarLike & Replace(Me.FilterText.Text, "'", "''") & AppSession.GetDatabase().CarLike & " and ", _
				  String.Empty) & _
			  If(Me.BranchCombo.Text <> "Todas", _
				  "SIMULACAO.SIM_crc_TipoAplicacaoCodigo = " & Val(Me.BranchCombo.Text), _
				  String.Empty)

		crp = AppSession.GetDatabase().MontaCriteriosSql(crp, True)

		' An empty result leaves the title as just "Relação de Simulações". Otherwise the ordering
		' phrase and the joined names are appended.
		ord = FormStateHelpers.JoinCheckedItemNames(Me.ResultList, False, String.Empty)

		ord = "Relação de Simulações" & _
			  If(ord = String.Empty, _
				  String.Empty, _
				  ", e com a seguinte ordenação:") & _
			  ord

		' Each column goes on its own line after a CR LF and a tab, which keeps the generated text
		' readable.
		sql = "Select " & crp & ", " & _
			  Chr(13) & Chr(10) & _
			  Chr(9) & _
			  "dbEmpresa.Empresa.EMP_Razao" & ", " & _
			  Chr(13) & Chr(10) & _
			  Chr(9) & _
			  "Simulacao.SIM_Numero" & ", "
		sql &= Chr(13) & Chr(10) & _
			  Chr(9) & _
			  "Cliente.CLI_Nome" & ", " & _
			  Chr(13) & Chr(10) & _
			  Chr(9) & _
			  "Simulacao.SIM_crc_Numero" & ", "
		sql = sql & Chr(13) & Chr(10) & _
			  Chr(9) & _
			  "Cliente.CLI_TipoDesconto" & ", " & _
			  crp
		sql = sql & ", " & ord

		If (printRequested) Then

			AppHost.AppSession.PrintPreviewForm().ConfigureSource("WXRELSIMULACAO", sql, _
						   New String() {-1, -1, "@", New String("@"c, 40) & "Simulador"}, _
						   String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

		Else

			gridBinder.Fill("WXRELSIMULACAO", sql, _
							New String() {-1, -1, "@", New String("@"c, 40) & "Simulador"}, _
							True, True, Nothing)

		End If

		Exit Sub

ResposeMode:

		queryFailed = True
		Geral.ExibeErros(Err.GetException, String.Empty)

	End Sub

#End Region

#Region " Janela de cadastro e pesquisa "

	Private Sub ReportGrid_DblClick(ByVal row As Integer, _
			   ByVal col As Integer) _
			   Handles ReportGrid.DblClick

		' Errors while opening or filling the other form are ignored here. Error handling is
		' restored at the end.
		On Error Resume Next

		If (row < 0) Then

			' Não trata eventos de sistema
			FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.vly, False, False, True, True, "Operação não disponível.", 0, System.Windows.Forms.DialogResult.None)

		Else

			Select Case Me.ModeCombo.SelectedIndex

				Case 0

					' The value is read from ReportGrid.Row, the grid's current row, not from the
					' row argument. CodeBox is filled only when ShowOrActivateForm returns True.
					If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.vly, False, False, True, True, "Operação não disponível.", 0, System.Windows.Forms.DialogResult.None) Then AppHost.AppSession.vly.CodeBox.Text = Val(Me.ReportGrid.TextMatrix(Me.ReportGrid.Row, 0))

				Case Else

					FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.vly, False, False, True, True, "Operação não disponível.", 0, System.Windows.Forms.DialogResult.None)

			End Select

		End If

		On Error GoTo 0

	End Sub

#End Region

End Class
