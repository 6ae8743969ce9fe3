' Keeps a set of item rows tied to a four-part key made of codconta, codativo, codigo and
' vcodconta. The text boxes choose the key, and every key change reloads the grid through
' ListaItens. grava checks the grid and then replaces the stored rows for that key with the grid
' contents. Load calls Initialize once to build the grid columns and lookups, then novo clears
' codconta, which refreshes the dependent labels and the grid. The lock button and
' flgNaoExecutarEventos both stop reloading, so a lookup that fills several boxes reloads only
' once. With the comparator feature on, column 0 of each row must equal a text composed from
' columns 5, 3 and 4.
Imports NORRARA.Visual
Imports NORRARA.Dados
Imports NORRARA.Geral
Imports NORRARA

Public NotInheritable Class RecordForm10
	Inherits System.Windows.Forms.Form

#Region "  Declarações Formulários  "

	''' <summary>
	''' Set at the end of Initialize, so later calls return at once unless Force is True.
	''' </summary>
	Private Initialized As Boolean
	''' <summary>
	''' While True, ListaItens returns without reloading, so one lookup that writes several key
	''' boxes does not trigger one reload per box.
	''' </summary>
	Private flgNaoExecutarEventos As Boolean

#End Region

#Region "  Funcões Auxiliares do Formulário  "

	''' <summary>
	''' Reports the window to the main window with the same arguments used on load, then disposes
	''' the form.
	''' </summary>
	Private Sub RecordForm10_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

		'finalizar o form (fechado pela função fecha_janela do mdi_princ)
		AppHost.AppSession.MainWindow.RegistraJanela(Me.Text, Me.Name, False)
		MyBase.Dispose()

	End Sub

	Private Sub RecordForm10_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

		Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)

		'informar a existência desta janela para a função fecha_janela do mdi_princ
		AppHost.AppSession.MainWindow.RegistraJanela(Me.Text, Me.Name, False)

		'carregar os dados da janela
		Initialize(False)

	End Sub

	''' <summary>
	''' Builds the grid and the lookup wiring, and runs its body once per form instance unless Force
	''' is True. codconta_TextChanged and novo run after the columns exist because both end in
	''' ListaItens, which fills the grid.
	''' </summary>
	Public Sub Initialize(Optional ByVal Force As Boolean = False)

		If Force = False AndAlso Initialized = True Then
			Exit Sub
		End If

		' Hands the four key boxes to the status flag, which later receives the Ok, EditClear or
		' Deleted signals.
		InfoFlag1.Start(New System.Windows.Forms.Control() {codativo, codigo, vcodconta, codconta})

		Grid.AllowMenus = True
		' The second argument is the menu key that Grid_MenuClick matches before it fills column
		' 0.
		Grid.AddMenu(StringResources.GetCachedString(1277096694), StringResources.GetCachedString(1277096496), String.Empty)
		' Seven columns, indexes 0 to 6, are read back by index in grava: 0 text, 1 quantity, 2
		' currency, 3 to 5 short texts used by the comparator, and 6 a logical flag.
		Grid.SetCol(StringResources.GetCachedString(1277096455), New String("@"c, 50) & StringResources.GetCachedString(1276641638), NORRARA.Visual.TiposDados.Texto, False, 0, False, Nothing, False)
		Grid.SetCol(StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1277018343) & ReportHelper.BuildPaddedUnitText(False, True), NORRARA.Visual.TiposDados.Quantidade, False, 0, False, Nothing, False)
		Grid.SetCol(StringResources.GetCachedString(1277096546), StringResources.GetCachedString(1276833962), NORRARA.Visual.TiposDados.Moeda, False, 0, False, Nothing, False)
		Grid.SetCol(StringResources.GetCachedString(1276937475), New String("@"c, 10) & StringResources.GetCachedString(1276641638), NORRARA.Visual.TiposDados.Texto, False, 0, False, Nothing, False)
		Grid.SetCol(StringResources.GetCachedString(1276937541), New String("@"c, 10) & StringResources.GetCachedString(1276641638), NORRARA.Visual.TiposDados.Texto, False, 0, False, Nothing, False)
		Grid.SetCol(StringResources.GetCachedString(1276936855), New String("@"c, 10) & StringResources.GetCachedString(1276641638), NORRARA.Visual.TiposDados.Texto, False, 0, False, Nothing, False)
		Grid.SetCol(StringResources.GetCachedString(1277096568), String.Empty, NORRARA.Visual.TiposDados.Logico, False, 0, False, Nothing, False)

		Grid.AllowInsertRemoveRows = True

		' Without the comparator, columns 3 to 5 are hidden; grava checks and recalculates from
		' them only when the feature is on.
		If AppSession.Session.FeatureFlags.HasComparator() Then
			Label21.Text = StringResources.GetCachedString(1277096803)
		Else
			Grid.ColVisible(3) = False
			Grid.ColVisible(4) = False
			Grid.ColVisible(5) = False
			Label21.Text = StringResources.GetCachedString(1277096527)
		End If

		'Atribuir valor default de um campo
		codativo.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276730715), StringResources.GetCachedString(1277096139), False)

		' Called directly so that TextBox8 and lblComparador match codconta's current text before
		' any edit has raised the event.
		codconta_TextChanged(codconta, New System.EventArgs())
		codconta.Configura(NORRARA.Visual.TiposDados.Texto, plano, lk_lista, 0, False)
		codativo.Configura(NORRARA.Visual.TiposDados.Texto, ButtonPesqRapida3, lk_codigo, 0, False)
		vcodconta.Configura(NORRARA.Visual.TiposDados.Numero, ButtonPesqRapida5, lk_conta, 0, False)
		codigo.Configura(NORRARA.Visual.TiposDados.Numero, ButtonPesqRapida2, lk_nivel, 0, False)

		' novo clears codconta; if that changes its text, codconta_TextChanged runs again and
		' reloads the grid for the new key.
		Call novo(Nothing, Nothing)

		Initialized = True

	End Sub

	Private Sub ButtonPesqRapida1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonPesqRapida1.Click

		flgNaoExecutarEventos = True
		FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646400), New NORRARA.Visual.TextBox() {codativo, codigo, vcodconta, Nothing, codconta}, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
		flgNaoExecutarEventos = False
		' Runs one reload for the whole set of values the lookup wrote while events were
		' suppressed.
		ListaItens()

	End Sub

	Private Sub ButtonPesqRapida2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonPesqRapida2.Click

		' Fills three key boxes without suppressing events, so the grid may reload once for each
		' box that changes.
		FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646449), New NORRARA.Visual.TextBox() {codigo, codativo, vcodconta}, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)

	End Sub

	Private Sub ButtonPesqRapida3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonPesqRapida3.Click

		FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646650), codativo, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)

	End Sub

	Private Sub ButtonPesqRapida5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonPesqRapida5.Click

		FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), vcodconta, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)

	End Sub

	Private Sub plano_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles plano.Click

		FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), codconta, StringResources.GetCachedString(1277096628), String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)

	End Sub

	Public Sub lk_nivel_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lk_nivel.LinkClicked

		' Copies the current key values into the opened form only when ShowOrActivateForm reports
		' success.
		If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ItemSelectionForm, False, False, True, True, StringResources.GetCachedString(1276646449), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
			AppHost.AppSession.ItemSelectionForm.GetVisualTextBox04.Text = codativo.Text
			AppHost.AppSession.ItemSelectionForm.GetVisualTextBox01.Text = vcodconta.Text
			AppHost.AppSession.ItemSelectionForm.GetVisualTextBox05.Text = codigo.Text
		End If

	End Sub

	Public Sub lk_lista_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lk_lista.LinkClicked

		If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
			AppHost.AppSession.ProductForm.PhoneBox.Text = codconta.Text
		End If

	End Sub

	Public Sub lk_codigo_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lk_codigo.LinkClicked

		If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditForm17, False, False, True, True, StringResources.GetCachedString(1276646650), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
			AppHost.AppSession.RecordEditForm17.GetCodeBox.Text = codativo.Text
		End If

	End Sub

	Public Sub lk_conta_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lk_conta.LinkClicked

		If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
			AppHost.AppSession.RecordEditorForm5.CodigoBox.Text = vcodconta.Text
		End If

	End Sub

	''' <summary>
	''' Doubles single quotes so a value can sit inside a quoted SQL literal, for example a'b
	''' becomes a''b. Numeric key parts skip this because they pass through Val and CStr instead.
	''' </summary>
	Private Function SqlTexto(ByVal valor As String) As String
		Return Replace(valor, "'", "''")
	End Function

#End Region

#Region "  Botões Padrões  "

	''' <summary>
	''' Deletes the stored rows for the current four-part key after an access check in delete mode.
	''' </summary>
	Private Sub apaga(ByVal o As System.Object, ByVal e As System.EventArgs) Handles ButtonExcluir1.Click

		If AccessControl.CheckAccess(StringResources.GetCachedString(1276646400), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, String.Empty, False) Then

			Me.Enabled = False
			' Numeric key parts go through Val, so non-numeric text in codigo or vcodconta becomes
			' 0 in the filter.
			Dim apagou As Boolean = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276753414), StringResources.GetCachedString(1276645115) & SqlTexto(codconta.Text) & StringResources.GetCachedString(1277094009) & SqlTexto(codativo.Text) & StringResources.GetCachedString(1276870915) & CStr(Val(codigo.Text)) & StringResources.GetCachedString(1277052218) & CStr(Val(vcodconta.Text)), True, True, True, StringResources.GetCachedString(1277093965), String.Empty, String.Empty)
			Me.Enabled = True
			' Signals Deleted on success; otherwise signals EditClear if the flag is gray, else
			' Ok.
			InfoFlag1.Signal(If(apagou, InfoFlag.Flags.Deleted, If(InfoFlag1.IsGray, InfoFlag.Flags.EditClear, InfoFlag.Flags.Ok)))

		End If

	End Sub

	''' <summary>
	''' Runs its checks in a fixed order and stops at the first failure, showing a message and
	''' focusing the box or grid cell at fault. Only when every check passes are the stored rows for
	''' the key replaced with the grid contents.
	''' </summary>
	Private Sub grava(ByVal o As System.Object, ByVal e As System.EventArgs) Handles ButtonGravar1.Click

		If AccessControl.CheckAccess(StringResources.GetCachedString(1276646400), StringResources.GetCachedString(1276644140), DialogMode.Save, True, String.Empty, False) Then

			' codconta must exist in its own table before anything else is checked.
			If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SqlTexto(codconta.Text) & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) = False Then
				NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276953900), MsgBoxStyle.Exclamation, String.Empty)
				NORRARA.Visual.Forms.Foco(codconta, True, True)
				Exit Sub
			End If

			' The field is converted with Val, so a missing or non-numeric value reads as 0 and is
			' rejected the same way as 0 and 2.
			Dim cod As Double = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843665), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SqlTexto(codconta.Text) & StringResources.GetCachedString(1276645316), False))

			If (cod = 0) OrElse (cod = 2) Then
				NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277094292), MsgBoxStyle.Exclamation, String.Empty)
				NORRARA.Visual.Forms.Foco(codconta, True, True)
				Exit Sub
			End If

			' The combination of codativo, codigo and vcodconta must exist, independent of
			' codconta.
			If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276743249), StringResources.GetCachedString(1276870961) & SqlTexto(codativo.Text) & StringResources.GetCachedString(1276870915) & CStr(Val(codigo.Text)) & StringResources.GetCachedString(1277052218) & CStr(Val(vcodconta.Text)), True, StringResources.GetCachedString(1276682617)) = False Then
				NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277094367), MsgBoxStyle.Exclamation, String.Empty)
				NORRARA.Visual.Forms.Foco(codigo, True, True)
				Exit Sub
			End If

			' The full four-part key must also exist in a further table.
			If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276747440), StringResources.GetCachedString(1276645115) & SqlTexto(codconta.Text) & StringResources.GetCachedString(1277094009) & SqlTexto(codativo.Text) & StringResources.GetCachedString(1276870915) & CStr(Val(codigo.Text)) & StringResources.GetCachedString(1277052218) & CStr(Val(vcodconta.Text)), True, StringResources.GetCachedString(1276682617)) = False Then
				NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277094250), MsgBoxStyle.Exclamation, String.Empty)
				NORRARA.Visual.Forms.Foco(codigo, True, True)
				Exit Sub
			End If

			If (Grid.Rows <= 0) Then
				NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277097641), MsgBoxStyle.Exclamation, String.Empty)
				NORRARA.Visual.Forms.Foco(Grid, True, True)
				Exit Sub
			End If

			'verificar duplicidade
			If Grid.HasDuplicate(New Integer(0) {}, StringResources.GetCachedString(1277097615), Nothing) = False Then

				'verificar consistencia
				Dim i As Integer
				' The one-element array passed to HasDuplicate just above holds the value 0. The
				' loop below then checks each row in turn and stops at the first bad one.
				Dim erronumerico As String
				' Decimal totals; totalitenstabela stays 0 unless the sum query below returns a
				' row.
				Dim totalitensgrid, totalitenstabela As Decimal
				totalitensgrid = 0

				For i = 0 To Grid.Rows - 1

					If Trim(Grid.TextMatrix(i, 0)) = String.Empty Then
						NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277097665) & CStr((i + 1)) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
						Grid.Row = i
						Grid.Col = 0
						NORRARA.Visual.Forms.Foco(Grid, True, True)
						Exit Sub
					End If

					' Each quantity must be above zero, so a blank or non-numeric cell, which
					' ValEx reads as 0, is rejected.
					If NORRARA.Numeros.ValEx(Grid.TextMatrix(i, 1), NORRARA.Numeros.TiposNumerosValEx.Padrao) <= 0 Then
						NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277097514) & CStr((i + 1)) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
						Grid.Row = i
						Grid.Col = 1
						NORRARA.Visual.Forms.Foco(Grid, True, True)
						Exit Sub
					End If

					totalitensgrid = totalitensgrid + NORRARA.Numeros.ValEx(Grid.TextMatrix(i, 1), NORRARA.Numeros.TiposNumerosValEx.Padrao)

					'Comparador
					If AppSession.Session.FeatureFlags.HasComparator() AndAlso Trim(Grid.TextMatrix(i, 3)) <> String.Empty Then
						' Column 0 must equal the text that ex builds from columns 5, 3 and 4.
						' Grid_MenuClick fills column 0 the same way, so a row filled from the
						' menu passes this check.
						erronumerico = ex(Trim(Grid.TextMatrix(i, 5)), Trim(Grid.TextMatrix(i, 3)), Trim(Grid.TextMatrix(i, 4)))
						If Trim(Grid.TextMatrix(i, 0)) <> erronumerico Then
							NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277097488) & CStr((i + 1)) & StringResources.GetCachedString(1277097888) & erronumerico & StringResources.GetCachedString(1276641373), MsgBoxStyle.Exclamation, String.Empty)
							Grid.Row = i
							Grid.Col = 0
							NORRARA.Visual.Forms.Foco(Grid, True, True)
							Exit Sub
						End If
					End If

					' Each column 0 value is looked up in the same table the rows are saved to,
					' with a filter built from the key and that value; a match stops the save.
					If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276753414), StringResources.GetCachedString(1276645115) & SqlTexto(codconta.Text) & StringResources.GetCachedString(1277097977) & SqlTexto(Trim(Grid.TextMatrix(i, 0))) & StringResources.GetCachedString(1277097932) & SqlTexto(codativo.Text) & StringResources.GetCachedString(1277097766) & CStr(Val(codigo.Text)) & StringResources.GetCachedString(1277097786) & CStr(Val(vcodconta.Text)) & StringResources.GetCachedString(1276644587), True, StringResources.GetCachedString(1276682617)) = True Then
						NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277097743) & CStr((i + 1)) & StringResources.GetCachedString(1277097846) & CStr(Val(vcodconta.Text)) & StringResources.GetCachedString(1277097104), MsgBoxStyle.Exclamation, String.Empty)
						Grid.Row = i
						Grid.Col = 0
						NORRARA.Visual.Forms.Foco(Grid, True, True)
						Exit Sub
					End If

				Next i

				'verificar a soma da grid com o total das contas

				Dim Rs As Recordset = Nothing
				Dim strSQL As String = StringResources.GetCachedString(1277097214) & SqlTexto(codconta.Text) & StringResources.GetCachedString(1277094009) & SqlTexto(codativo.Text) & StringResources.GetCachedString(1276870915) & CStr(Val(codigo.Text)) & StringResources.GetCachedString(1277052218) & CStr(Val(vcodconta.Text))
				Dim strMensagemErro As String = String.Empty

				If AppSession.GetDatabase().TBExecutaSql(strSQL, Rs, strMensagemErro, True, String.Empty, False) > 0 Then

					' If the query returns no row, totalitenstabela stays 0. Every row already
					' passed the quantity check, so the grid total is positive and the next test
					' rejects the save. Example: rows of 3 and 2 give 5, so a table total of 4
					' blocks the save and a total of 5 allows it.
					totalitenstabela = Numeros.ValEx(Rs.Value(StringResources.GetCachedString(1276900229)))

				End If
				Rs = Nothing

				If (totalitensgrid > totalitenstabela) Then
					NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277096990), MsgBoxStyle.Exclamation, String.Empty)
					Grid.Row = 1
					Grid.Col = 1
					NORRARA.Visual.Forms.Foco(Grid, True, True)
					Exit Sub
				End If

				' The form stays disabled while stored rows are replaced, and is enabled again on
				' the cancel path below.
				Me.Enabled = False

				' Asks for confirmation only when rows already exist for the key; a negative
				' answer leaves the stored data untouched.
				If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276753414), StringResources.GetCachedString(1276645115) & SqlTexto(codconta.Text) & StringResources.GetCachedString(1277094009) & SqlTexto(codativo.Text) & StringResources.GetCachedString(1276870915) & CStr(Val(codigo.Text)) & StringResources.GetCachedString(1277052218) & CStr(Val(vcodconta.Text)), True, StringResources.GetCachedString(1276682617)) AndAlso NORRARA.Geral.MsgBox_Pergunta(StringResources.GetCachedString(1277097364), MsgBoxStyle.OkOnly, String.Empty) = False Then
					Me.Enabled = True
					Exit Sub
				End If

				' Every stored row for the key is deleted first, so rows removed from the grid do
				' not survive; each grid row is then written back.
				AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276753414), StringResources.GetCachedString(1276645115) & SqlTexto(codconta.Text) & StringResources.GetCachedString(1277094009) & SqlTexto(codativo.Text) & StringResources.GetCachedString(1276870915) & CStr(Val(codigo.Text)) & StringResources.GetCachedString(1277052218) & CStr(Val(vcodconta.Text)), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)

				For i = 0 To Grid.Rows - 1
					' Column 2 is saved as it stands only when IsDate accepts it, otherwise a
					' fixed minimum date built in code is saved. Column 6 goes through CBool and
					' maps to one of two stored strings.
					AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276753414), New String() {StringResources.GetCachedString(1276684478), StringResources.GetCachedString(1276846295), StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276847129), StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1277097259), StringResources.GetCachedString(1277097274), StringResources.GetCachedString(1277097221), StringResources.GetCachedString(1277097240), StringResources.GetCachedString(1277097320)}, New Object() {codconta.Text, codativo.Text, Val(codigo.Text), Val(vcodconta.Text), Grid.TextMatrix(i, 0), NORRARA.Numeros.ValEx(Grid.TextMatrix(i, 1), NORRARA.Numeros.TiposNumerosValEx.Padrao), If(IsDate(Grid.TextMatrix(i, 2)), Grid.TextMatrix(i, 2), New Date(1753, 1, 1)), Grid.TextMatrix(i, 3), Grid.TextMatrix(i, 4), Grid.TextMatrix(i, 5), If(CBool(Grid.TextMatrix(i, 6)), StringResources.GetCachedString(1276651315), StringResources.GetCachedString(1276648305))}, StringResources.GetCachedString(1276645115) & SqlTexto(codconta.Text) & StringResources.GetCachedString(1277094009) & SqlTexto(codativo.Text) & StringResources.GetCachedString(1277097977) & SqlTexto(Grid.TextMatrix(i, 0)) & StringResources.GetCachedString(1277097338) & CStr(Val(codigo.Text)) & StringResources.GetCachedString(1277052218) & CStr(Val(vcodconta.Text)), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), False, False, False, String.Empty, String.Empty)

					'Comparador
					If (AppSession.Session.FeatureFlags.HasComparator()) AndAlso Grid.TextMatrix(i, 3) <> String.Empty Then
						' The recalculation runs for each saved row that has column 3 filled, and
						' only when the comparator is on.
						InstallmentData.RecalculateLedgerTotal(codconta.Text, Grid.TextMatrix(i, 5), Grid.TextMatrix(i, 3), Grid.TextMatrix(i, 4))
					End If

				Next i

				Me.Enabled = True

				InfoFlag1.Signal(InfoFlag.Flags.Ok)

			End If

		End If

	End Sub

	Private Sub primeiro(ByVal o As System.Object, ByVal e As System.EventArgs) Handles ButtonPrimeiro1.Click

		mov(TiposMov.Primeiro)

	End Sub

	Private Sub anterior(ByVal o As System.Object, ByVal e As System.EventArgs) Handles ButtonAnterior1.Click

		mov(TiposMov.Anterior)

	End Sub

	Private Sub proximo(ByVal o As System.Object, ByVal e As System.EventArgs) Handles ButtonProximo1.Click

		mov(TiposMov.Proximo)

	End Sub

	Private Sub ultimo(ByVal o As System.Object, ByVal e As System.EventArgs) Handles ButtonUltimo1.Click

		mov(TiposMov.Ultimo)

	End Sub

	''' <summary>
	''' Moves through stored keys in the given direction. The four field names pair, in order, with
	''' codativo, codigo, vcodconta and codconta, the same names grava saves for those boxes. When
	''' new values are written into the boxes, their TextChanged handlers reload the grid.
	''' </summary>
	Private Sub mov(ByVal tipomov As NORRARA.Dados.TiposMov)

		AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276753414), StringResources.GetCachedString(1276645115) & SqlTexto(codconta.Text) & StringResources.GetCachedString(1277094009) & SqlTexto(codativo.Text) & StringResources.GetCachedString(1276870915) & CStr(Val(codigo.Text)) & StringResources.GetCachedString(1277052218) & CStr(Val(vcodconta.Text)), New String() {StringResources.GetCachedString(1276846295), StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276684478)}, New NORRARA.Visual.TextBox() {codativo, codigo, vcodconta, codconta}, tipomov, StringResources.GetCachedString(1277097295), False, String.Empty)

	End Sub

	''' <summary>
	''' Clears only codconta while the other three key parts keep their values; its TextChanged
	''' handler, when the text changes, refreshes the labels and the grid.
	''' </summary>
	Private Sub novo(ByVal o As System.Object, ByVal e As System.EventArgs) Handles ButtonNovo1.Click

		Me.codconta.Text = String.Empty
		NORRARA.Visual.Forms.Foco(codconta, True, True)
		InfoFlag1.Signal(InfoFlag.Flags.EditClear)

	End Sub

#End Region

#Region "  Rotinas de Processamento Específicas do Forms  "

	Private Sub codativo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles codativo.TextChanged

		' Shows a field looked up by codativo in TextBox7, then reloads the grid for the changed
		' key.
		TextBox7.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276730715), StringResources.GetCachedString(1276648071) & SqlTexto(codativo.Text) & StringResources.GetCachedString(1276645316), False)

		ListaItens()

	End Sub

	Public Sub codconta_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles codconta.TextChanged

		Dim rs As Recordset = Nothing

		' When the query returns a row, TextBox8 and lblComparador take their text from its
		' fields; otherwise TextBox8 is cleared and the label gets its fallback text.
		If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277021961) & SqlTexto(codconta.Text) & StringResources.GetCachedString(1276645316), rs, String.Empty, True, String.Empty, False) > 0 Then
			TextBox8.Text = CStr(rs.Value(StringResources.GetCachedString(1276650351)))
			lblComparador.Text = StringResources.GetCachedString(1277095976) & rs.Value(StringResources.GetCachedString(1276843879)) & StringResources.GetCachedString(1276644587)
		Else
			TextBox8.Text = String.Empty
			lblComparador.Text = StringResources.GetCachedString(1276659188)
		End If
		rs = Nothing

		ListaItens()

	End Sub

	''' <summary>
	''' Reloads the grid for the current four-part key unless the lock button is checked or
	''' flgNaoExecutarEventos is set. The TextChanged handler of every key box ends here.
	''' </summary>
	Public Sub ListaItens()

		If Not ButtonBloquear1.Checked AndAlso Not flgNaoExecutarEventos Then

			Grid.ClearRows()
			' The status flag is disabled while rows load and enabled again afterwards, whether or
			' not any row was found.
			InfoFlag1.Disabled = True

			Dim db As BaseDadosX = AppSession.GetDatabase()
			Grid.AddSql(db, StringResources.GetCachedString(1277095955) & SqlTexto(codconta.Text) & StringResources.GetCachedString(1277094009) & SqlTexto(codativo.Text) & StringResources.GetCachedString(1276870915) & CStr(Val(codigo.Text)) & StringResources.GetCachedString(1277052218) & CStr(Val(vcodconta.Text)) & StringResources.GetCachedString(1277096426), False, True, False)
			' Stores the database object back into the session after AddSql has used it.
			AppSession.SetDatabase(db)
			' With no rows, the grid stays empty and the flag keeps its previous state.
			If Grid.Rows > 0 Then
				Grid.Row = 0
				InfoFlag1.Signal(InfoFlag.Flags.Ok)
			End If

			InfoFlag1.Disabled = False

		End If

	End Sub

	Private Sub codigo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles codigo.TextChanged

		ListaItens()

	End Sub

	Private Sub vcodconta_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles vcodconta.TextChanged

		' Shows a field looked up by the numeric vcodconta in TextBox13; non-numeric text is
		' looked up as 0.
		TextBox13.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & CStr(Val(vcodconta.Text)), False)

		ListaItens()

	End Sub

	''' <summary>
	''' Joins the trimmed texto and que with one separator, then adds a second separator and nao_que
	''' only when nao_que is not blank. Example: ex(" A ", "B", " ") gives A, the separator and B,
	''' with no trailing part.
	''' </summary>
	Private Function ex(ByVal texto As String, ByVal que As String, ByVal nao_que As String) As String
		Return Trim(texto) & StringResources.GetCachedString(1277072491) & Trim(que) & If(Trim(nao_que) = String.Empty, String.Empty, StringResources.GetCachedString(1277072496) & Trim(nao_que))
	End Function

	Private Sub Grid_MenuClick(ByVal Row As Integer, ByVal Col As Integer, ByVal MenuKey As String) Handles Grid.MenuClick

		' A negative Row means the click was not on a data row, so nothing is changed.
		If Row < 0 Then
			Exit Sub
		End If

		Select Case MenuKey
			Case StringResources.GetCachedString(1277096496)
				' Fills column 0 with the same composed text that grava expects when the
				' comparator is on.
				Grid.TextMatrix(Row, 0) = ex(Grid.TextMatrix(Row, 5), Grid.TextMatrix(Row, 3), Grid.TextMatrix(Row, 4))
		End Select

	End Sub

#End Region

End Class
