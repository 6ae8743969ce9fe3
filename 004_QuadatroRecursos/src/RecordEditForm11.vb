''' <summary>
''' Edits one record keyed by a numeric code, together with the attachments linked to that code.
''' When CodeTextBox changes, TextChanged loads the description and notes, unless LockButton is
''' checked, which skips loading and hides the attachment control. Save, delete, navigation and the
''' attachment handlers all take the key from Val of CodeTextBox, so that box's text is the form's
''' only record state. StatusFlag signals whether the shown code was found, missing or freshly
''' generated, and save and delete read its IsGray state to choose their final signal. The Load
''' handler calls Initialize, which sets up these controls and proposes a first new code.
''' </summary>
Public NotInheritable Class RecordEditForm11


#Region "Eventos: Ao abrir/Fechar formulário"
	''' <summary>
	''' Checking or unchecking the lock re-runs the attachment refresh, so the attachment control is
	''' hidden while locked and recomputed for the current code once unlocked.
	''' </summary>
	Private Sub ButtonBloquear_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LockButton.CheckedChanged
		Me.AtualizaAnexos()
	End Sub

	Private Sub rk_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
		Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
		' The same refresh call runs on close, so the main window's entry for this form is updated
		' when it opens and when it closes.
		AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Me.Text, Me.Name, False)
		Me.Initialize(False)
	End Sub

	Private Sub rk_Closed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
		AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Me.Text, Me.Name, False)
		MyBase.Dispose()
	End Sub

	''' <summary>
	''' The Static flag is kept per form instance, so a normal call does work only once. Passing
	''' True bypasses the guard and repeats the whole setup, including generating a new code.
	''' </summary>
	Public Sub Initialize(Optional ByVal SomenteVariaveis As Boolean = False)
		Static Initialized As Boolean
		If SomenteVariaveis = False AndAlso Initialized = True Then
			Exit Sub
		End If
		' CodeTextBox is handed to StatusFlag here, before ButtonNovo_Click below sets its first
		' value.
		Me.StatusFlag.Start( _
			New System.Windows.Forms.Control() {Me.CodeTextBox})
		Me.Attachments.Text = StringResources.GetCachedString(1275594231)
		Me.Attachments.TextoSelecionarAnexo = StringResources.GetCachedString(1275594207)
		Me.Attachments.TextoExibirAnexo = StringResources.GetCachedString(1276822549)
		Me.Attachments.TextoRemoverAnexo = StringResources.GetCachedString(1275593990)
		Me.Attachments.OcultarMenuExibirAnexo(True)
		Me.Attachments.TemAnexo = False
		Me.CodeTextBox.Configura(CType(1, NORRARA.Visual.TiposDados), Me.QuickSearchButton, Nothing, 0, False)
		' Called last so the first code is proposed only after CodeTextBox has been configured.
		Me.ButtonNovo_Click(Nothing, Nothing)
		Initialized = True
	End Sub
#End Region

	Private Sub TextBoxPrincipal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeTextBox.TextChanged
		' Val treats non-numeric text as 0 and stops at the first non-digit, so "12abc" looks up
		' code 12 and an empty box looks up 0.
		Dim dsLocal As NORRARA.Dados.Recordset = Nothing
		If Me.LockButton.Checked = False Then

			' Disabled during the lookup so that filling the other boxes does not disturb the flag
			' before the result is signalled.
			Me.StatusFlag.Disabled = True

			'.~Exibição: Carrega o registo especificado, ou zerar os controles
			If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275594048) & Val(Me.CodeTextBox.Text), dsLocal, String.Empty, True, String.Empty, False) > 0 Then
				Me.DescriptionTextBox.Text = dsLocal.Value(StringResources.GetCachedString(1276650351))
				Me.NotesTextBox.Text = dsLocal.Value(StringResources.GetCachedString(1276644303))
				Me.StatusFlag.Signal(CType(0, NORRARA.Visual.InfoFlag.Flags))
			Else
				Me.DescriptionTextBox.Text = String.Empty
				Me.NotesTextBox.Text = String.Empty
				Me.StatusFlag.Signal(CType(1, NORRARA.Visual.InfoFlag.Flags))
			End If
			Me.AtualizaAnexos()
			dsLocal = Nothing
			Me.StatusFlag.Disabled = False
		End If
	End Sub

	''' <summary>
	''' Called after every load, save, delete, attachment removal and lock toggle, so visibility and
	''' TemAnexo always match the current code.
	''' </summary>
	Private Sub AtualizaAnexos()
		If Me.LockButton.Checked Then
			Me.Attachments.Visible = False
			Exit Sub
		End If
		' The control is shown only if the record itself exists. TemAnexo is set by a separate
		' existence check against the attachment query.
		Me.Attachments.Visible = AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685218), StringResources.GetCachedString(1276644309) & Val(Me.CodeTextBox.Text), True, StringResources.GetCachedString(1276644844))
		Me.Attachments.TemAnexo = AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685236), StringResources.GetCachedString(1276445844) & Val(Me.CodeTextBox.Text), True, StringResources.GetCachedString(1276685207))
	End Sub

#Region "Botões: Operações"
	'.~Ação: Gravar/Atualizar o registro
	Private Sub ButtonGravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
		'.~Segurança
		If AccessControl.CheckAccess(StringResources.GetCachedString(1276646251), StringResources.GetCachedString(1276644140), DialogMode.Edit, True, String.Empty, False) = False Then
			Exit Sub
		End If

		'.~Local: Declarações
		Dim Resultado As Boolean

		'.~Preenchimento, *Teste para Existencia do preenchimento
		If False = FormStateHelpers.ValidateRequiredFields(New String() {StringResources.GetCachedString(1276819967), StringResources.GetCachedString(1276819918)}, New System.Windows.Forms.TextBox() {Me.CodeTextBox, Me.DescriptionTextBox}, True) Then
			Exit Sub
		End If

		'.~Validação e confirmação
		If Val(Me.CodeTextBox.Text) <= 0 Then
			NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276819932), Microsoft.VisualBasic.MsgBoxStyle.Exclamation, String.Empty)
			NORRARA.Visual.Forms.Foco(Me.CodeTextBox, True, True)
			Exit Sub
		End If

		'.~Prepara tela
		Me.Enabled = False

		'.~Verifica se é novo registro
		If (Me.StatusFlag.IsGray = True) And (AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685218), StringResources.GetCachedString(1276644309) & Val(Me.CodeTextBox.Text), True, StringResources.GetCachedString(1276682617)) = True) Then
			Me.LockButton.Checked = True
			Me.ButtonNovo_Click(Me.NewButton, New System.EventArgs)
			Me.LockButton.Checked = False
		End If

		'.~Executa a gravação dos dados/Prepara a tela após finalização
		Resultado = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276685218), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276644303)}, New Object() {Val(Me.CodeTextBox.Text), Me.DescriptionTextBox.Text, Me.NotesTextBox.Text}, _
			 StringResources.GetCachedString(1276644309) & Val(Me.CodeTextBox.Text), True, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)
		' The external handle is told about the saved code only on success.
		If (Resultado = True) AndAlso (AppSession.ActiveHandle IsNot Nothing) Then
			AppSession.ActiveHandle.amw(CInt(Val(Me.CodeTextBox.Text)), False)
		End If
		Me.AtualizaAnexos()
		Me.Enabled = True
		' Success signals 0; on failure the flag goes to 1 if the form was not in the new-code
		' state, or stays at 2 if it was.
		Me.StatusFlag.Signal(CType(If(Resultado = True, 0, If(Me.StatusFlag.IsGray = False, 1, 2)), NORRARA.Visual.InfoFlag.Flags))
	End Sub

	'.~Ação: Apaga o registro
	Private Sub ButtonExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
		'.~Segurança
		If AccessControl.CheckAccess(StringResources.GetCachedString(1276646251), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, String.Empty, False) = False Then
			Exit Sub
		End If

		' Deletion is refused while attachments are still linked to this code; they must be
		' removed through the attachment control first.
		If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685236), StringResources.GetCachedString(1276445844) & Val(Me.CodeTextBox.Text), True, StringResources.GetCachedString(1276685207)) Then
			NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275593796), Microsoft.VisualBasic.MsgBoxStyle.Exclamation, String.Empty)
			Exit Sub
		End If

		'.~Prepara a tela
		Me.Enabled = False

		'.~Executa apagamento
		Dim Resultados As Boolean
		' The text boxes are not cleared after deleting, so the deleted code and its fields stay
		' on screen.
		Resultados = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276685218), StringResources.GetCachedString(1276644309) & Val(Me.CodeTextBox.Text), True, True, False, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
		If Resultados = True Then
			Me.AtualizaAnexos()
			If AppSession.ActiveHandle IsNot Nothing Then
				AppSession.ActiveHandle.vcy()
			End If
		End If
		Me.Enabled = True

		' Success signals 1, the same value TextChanged uses for a missing code; failure signals
		' 0, or 2 in the new-code state.
		Me.StatusFlag.Signal(CType(If(Resultados = True, 1, If(Me.StatusFlag.IsGray = False, 0, 2)), NORRARA.Visual.InfoFlag.Flags))
	End Sub

	Private Sub ExibeAnexos() Handles Attachments.ExibirAnexo
		Dim Tela As NORRARA.Visual.Telas.frmSelecionar = New NORRARA.Visual.Telas.frmSelecionar()
		' Kept hidden while the title and grid are set up, and shown only if the query returns
		' rows.
		Tela.Hide()
		Tela.ConfiguraForm(StringResources.GetCachedString(1275593398) & Me.DescriptionTextBox.Text & StringResources.GetCachedString(1276641359) & Val(Me.CodeTextBox.Text) & StringResources.GetCachedString(1276644587), StringResources.GetCachedString(1275593358), True, False)
		Tela.GridSelecao.AllowInsertRemoveRows = False
		Dim Grade As NORRARA.Visual.FlexGrid = Tela.GridSelecao
		Dim Banco As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
		' The code is inserted twice into the same query. The database object is then written back
		' to the session after the grid has used it.
		Grade.AddSql(Banco, StringResources.GetCachedString(1275593423) & Val(Me.CodeTextBox.Text) & StringResources.GetCachedString(1275593628) & Val(Me.CodeTextBox.Text) & StringResources.GetCachedString(1275592871), True, True, False)
		AppSession.SetDatabase(Banco)
		If Tela.GridSelecao.Rows <= 0 Then
			Tela.Dispose()
			Tela = Nothing
			NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275592839), Microsoft.VisualBasic.MsgBoxStyle.Exclamation, String.Empty)
			Exit Sub
		End If
		Tela.ShowDialog()
		Tela.Dispose()
		Tela = Nothing
	End Sub

	Private Sub RemoveAnexos() Handles Attachments.RemoverAnexo
		' AndAlso means the confirmation is asked only after both access checks pass, and the
		' delete runs only if it is confirmed.
		If AccessControl.CheckAccess(StringResources.GetCachedString(1276646251), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, String.Empty, False) AndAlso AccessControl.CheckAccess(StringResources.GetCachedString(1276646232), StringResources.GetCachedString(1276644140), DialogMode.Edit, True, StringResources.GetCachedString(1275592944), False) AndAlso NORRARA.Geral.MsgBox_Pergunta(StringResources.GetCachedString(1275592746), Microsoft.VisualBasic.MsgBoxStyle.OkOnly, String.Empty) Then
			AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275592824) & Val(Me.CodeTextBox.Text), True, 0, False, String.Empty, String.Empty)
			Me.AtualizaAnexos()
		End If
	End Sub

	Private Sub SelecionaAnexo() Handles Attachments.SelecionarAnexo
		' Selecting an attachment opens the same read-only viewer as displaying one.
		Me.ExibeAnexos()
	End Sub

	Private Sub Movimenta(ByVal Tipo As NORRARA.Dados.TiposMov)
		' The table, current-code filter and key field match those used by save and delete, and
		' CodeTextBox is passed as the control to move through.
		AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276685218), StringResources.GetCachedString(1276644309) & Val(Me.CodeTextBox.Text), StringResources.GetCachedString(1276644844), Me.CodeTextBox, Tipo, String.Empty, False, String.Empty)
	End Sub

	'.~Ação: Novo registro
	Private Sub ButtonNovo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NewButton.Click
		'.~Preenchimento
		Me.CodeTextBox.Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276685218), StringResources.GetCachedString(1276644844), String.Empty, False, True, False, String.Empty, String.Empty)
		'.~Foco
		NORRARA.Visual.Forms.Foco(Me.CodeTextBox, True, True)
		'.~Resposabilidades com outros controles
		Me.StatusFlag.Signal(CType(2, NORRARA.Visual.InfoFlag.Flags))
	End Sub

	'.~Ação: Mostra pesquisa rápida
	Private Sub ButtonPesqRapida_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuickSearchButton.Click
		' The lookup dialog is bound to CodeTextBox, so a chosen entry reaches the form through
		' the same TextChanged load.
		FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646251), Me.CodeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
	End Sub

	'.~Ação: Paginação Primeiro
	Private Sub ButtonPrimeiro_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FirstButton.Click
		' All four navigation buttons share Movimenta and differ only in the direction passed.
		Movimenta(NORRARA.Dados.TiposMov.Primeiro)
	End Sub

	'.~Ação: Paginação Anterior
	Private Sub ButtonAnterior_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PreviousButton.Click
		Movimenta(NORRARA.Dados.TiposMov.Anterior)
	End Sub

	'.~Ação: Paginação Próximo
	Private Sub ButtonProximo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NextButton.Click
		Movimenta(NORRARA.Dados.TiposMov.Proximo)
	End Sub

	'.~Ação: Paginação Último
	Private Sub ButtonUltimo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LastButton.Click
		Movimenta(NORRARA.Dados.TiposMov.Ultimo)
	End Sub
#End Region
End Class
