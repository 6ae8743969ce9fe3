' Lets the user pick a source in a combo box, tick query items in a list, and run a query either
' into the form's grid or into a print preview. Changing the combo rebuilds the list and resets
' the status to pending. Both buttons call Consultar with a flag, which is stored in
' xCallFromInclude so MontaSQL can choose between the grid and the preview. Initialize must run
' first, because it creates the GridBinder that MontaSQL fills; the Load handler calls it once.
' Double-clicking the grid opens a record-edit form and may copy the selected row's first column
' into it.
Option Explicit On
Public NotInheritable Class ConsultaForm9
	''' --------------------------------------------------------------------------------------------
	''' <Summary>
	''' Coleções e objetos Escopo
	''' </Summary>
	''' --------------------------------------------------------------------------------------------
	Private xCallFromInclude As Boolean
	''' <summary>
	''' Print mode set in Consultar and passed on to FinishPrintOutput; a value of -1 as Integer
	''' ends the query early.
	''' </summary>
	Private sMode As NORRARA.Visual.ModosImpressao
	''' <summary>
	''' Created in Initialize; MontaSQL needs it to exist when filling the grid.
	''' </summary>
	Private oConsultas As GridBinder
	''' <summary>
	''' Consultar compares this with Pendente to decide whether to switch the status style to
	''' Processando.
	''' </summary>
	Public vConsultaOk As NORRARA.Visual.SituacaoConsultas
	Private Sub cboImportados_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
	Handles cboImportados.SelectedIndexChanged
		' Val("(Nenhum)") returns 0 because the text starts with no digit, so the default entry
		' adds both items below.
		lsvConsultas.Items.Clear()
		Call FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.Pendente)
		If Val(cboImportados.Text) = 0 Then
			lsvConsultas.Items.Add(My.Resources.rndz, My.Resources.FlxD_6E1EBFAFE84D9ED52B49, String.Empty)
			lsvConsultas.Items.Add(My.Resources.areas_juridicas, My.Resources.areas_juridicas, String.Empty)
		End If
		' All items start checked, so JoinCheckedItemNames in MontaSQL includes all of them unless
		' the user unticks some.
		lsvConsultas.CheckAll(True)
	End Sub
	Private Sub Consultar(ByVal sender As System.Object, ByVal e As System.EventArgs) _
	Handles cmdConsultar.Click
		Call Consultar(False)
	End Sub
	Private Sub ConsultarRefresh(ByVal sender As System.Object, ByVal e As System.EventArgs) _
	Handles cmdVisualizar.Click
		Call Consultar(True)
	End Sub
	Private Sub Consultar(ByVal Modo As Boolean)
		' MontaSQL takes no parameter, so the mode is stored here before it runs.
		xCallFromInclude = Modo
		' Disabled so that no second query can start while this one is running.
		Me.Enabled = False
		If Val(cboImportados.Text) = 0 Then
			If Modo Then
				sMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
				' -1 ends the query, with no SQL built and no print output finished, after the
				' form is enabled again.
				If CInt(sMode) = -1 Then
					Me.Enabled = True
					Exit Sub
				End If
			End If
			Call MontaSQL()
		End If
		Me.Enabled = True
		' Only the grid path changes the status style, and only from Pendente.
		If Not Modo And Me.vConsultaOk = NORRARA.Visual.SituacaoConsultas.Pendente Then
			Call FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.Processando)
		End If
		' Completes the print output with the mode chosen before MontaSQL ran.
		If Modo Then Call ReportHelper.FinishPrintOutput(sMode, True, False, False, String.Empty, False)
		Call Me.BringToFront()
		Call NORRARA.Visual.Forms.Foco(Me, True, True)
	End Sub
	''' ----------------------------------------------------------------------------
	''' <Method name="SeleciomentoTabelas_Load">
	''' <Description>Inicialização do formulário.</Description>
	''' <Parameter name="sender">Objeto disparador do evento</Parameter>
	''' <Parameter name="e">Argumentos do evento</Parameter>
	''' </Method>
	''' ----------------------------------------------------------------------------
	Private Sub SeleciomentoTabelas_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
	Handles MyBase.Load
		Me.Icon() = ResourceLoader.LoadIcon("Consultas", 0)
		' Gives focus to the text box whose text MontaSQL uses as its filter.
		Call NORRARA.Visual.Forms.Foco(Me.txtArqXLS, True, True)
		Call AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Me.Text, Me.Name, False)
		Call Me.Initialize(False)
	End Sub
	''' -----------------------------------------------------------------------------
	''' <Method name="SeleciomentoTabelas_Closed">
	''' <Description>Fecha o formulário com gravação do log de acesso.</Description>
	''' <Parameter name="sender">Objeto disparador do evento</Parameter>
	''' <Parameter name="e">Argumentos do evento</Parameter>
	''' </Method>
	''' -----------------------------------------------------------------------------
	Private Sub SeleciomentoTabelas_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) _
	   Handles MyBase.FormClosed
		AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Me.Text, Me.Name, False)
		Call MyBase.Dispose()
	End Sub
	''' -----------------------------------------------------------------------------
	''' <Method name="Initialize">
	''' <Description>Inicialização dos campos.</Description>
	''' -----------------------------------------------------------------------------
	Public Overloads Sub Initialize(Optional ByVal Refresh As Boolean = False)
		' This Static local keeps its value between calls, so Initialize(False) only does its work
		' the first time; Refresh=True rebuilds the combo and creates a new GridBinder.
		Static bFormLoadOk As Boolean
		If Refresh = True OrElse bFormLoadOk = False Then
			cboImportados.Items.Clear()
			cboImportados.Items.Add("(Nenhum)")
			' Setting the index raises SelectedIndexChanged, which fills and checks the query
			' list.
			cboImportados.SelectedIndex = 0
			oConsultas = New GridBinder
			Call oConsultas.Initialize(flgPreview, False)
			Call FormStateHelpers.HookFormClosingSave(Me)
			bFormLoadOk = True
		End If
	End Sub
	''' -----------------------------------------------------------------------------
	''' <Method name="MontaSQL">
	''' <Description>Monta a consulta para análise de dados.</Description>
	''' -----------------------------------------------------------------------------
	Private Sub MontaSQL()
		On Error GoTo ErroMontaSQL
		Dim stWhere As String
		If txtArqXLS.Text <> String.Empty Then
			' Quotes are doubled and the text is wrapped in the database's CarLike wildcard on
			' both sides; for example, O'Neil becomes O''Neil between two wildcards.
			stWhere = "Nome_Area_Juridica Like '" & AppSession.GetDatabase().CarLike & txtArqXLS.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & "'"
		Else
			stWhere = String.Empty
		End If
		' Called even when the filter is empty.
		stWhere = AppSession.GetDatabase().MontaCriteriosSql(stWhere, True)
		' Joins the names of the checked list items.
		Dim stCampos As String = FormStateHelpers.JoinCheckedItemNames(lsvConsultas, True, String.Empty)
		Dim SQL As String = "SELECT RowLabelNum, Codigo_Papel_Meta, " & stWhere & " FROM (" & stCampos
		' True after the Visualizar button, so the SQL goes to the print preview; false sends it
		' to the grid.
		If xCallFromInclude Then
			With AppHost.AppSession.PrintPreviewForm
				.ConfigureSource("Áreas Jurídicas", SQL,
						 New String() {"&Papel", New String("@"c, 40) & " AS Papel"},
						 String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
			End With
		Else
			Call oConsultas.Fill("Áreas Jurídicas", SQL,
							 New String() {"&Papel", New String("@"c, 40) & " AS Papel"}, True, True, Nothing)
		End If
		Exit Sub
ErroMontaSQL:
		' Any error raised above jumps here and is shown by ExibeErros, and then the sub ends.
		Call NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)
	End Sub
	''' -----------------------------------------------------------------------------
	''' <Method name="SaidaConsultas">
	''' <Description>Direciona a saída de dados.</Description>
	''' -----------------------------------------------------------------------------
	Private Sub SaidaConsultas(ByVal iMode As Integer, _
	 ByVal numRegistros As Integer) _
	Handles flgPreview.DblClick
		' Errors from the form calls below are ignored, and execution goes on.
		On Error Resume Next
		Select Case iMode
			' A negative mode opens the edit form without copying a value into it.
			Case Is < 0
				Call FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.GetRecordEditForm8, False, False, True, True, "Confirma Esta Seleção?",
				DialogMode.Normal, System.Windows.Forms.DialogResult.None)
			Case Else
				Select Case Val(cboImportados.Text)
					Case 0
						' The code is copied only when ShowOrActivateForm returns True.
						If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.GetRecordEditForm8, False, False, True, True, "Confirma Esta Seleção?",
						DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
							With AppHost.AppSession.GetRecordEditForm8
								' Copies column 0 of the grid row currently selected.
								.CodeTextBox.Text =
								 flgPreview.TextMatrix(flgPreview.Row, 0)
							End With
						End If
					Case Else
						Call FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.GetRecordEditForm8, False, False, True, True, "Confirma Esta Seleção?",
						DialogMode.Normal, System.Windows.Forms.DialogResult.None)
				End Select
		End Select
		On Error GoTo 0
	End Sub
End Class
