''' <summary>
''' Form de Mov. de Cadastro de Dados
''' </summary>
Partial Public NotInheritable Class RecordEntryForm2

	''' <summary>Variável controla inicialização do form</summary>
	Private initialized As Boolean
	''' <summary>
	''' SaveRecord and the delete handler pass Not IsPosting to their database calls. The popup flow
	''' sets this to True around its own call to SaveRecord, so that argument is False only while
	''' posting.
	''' </summary>
	Public IsPosting As Boolean
	''' <summary>
	''' Holds the result of the header TBGravaRegistro in SaveRecord. The popup flow clears it
	''' before calling SaveRecord and reads it afterwards, so any early exit during validation reads
	''' as a failed save.
	''' </summary>
	Public SaveSucceeded As Boolean

	''' <summary>
	''' Inicia o form
	''' </summary>
	''' <param name="foradoevento">Opcional, informa que o método está sendo executado
	''' fora do evento Load do form</param>
	Public Sub Initialize(Optional ByVal foradoevento As Boolean = False)

		' The setup runs on the first call, which comes from the Load handler. Passing True
		' repeats all of it: the combo is cleared and refilled, the grid columns are defined again
		' and NewRecord is called again.
		If foradoevento OrElse Not initialized Then

			'Configura Info Flag
			StatusFlag.Start(New System.Windows.Forms.Control() {CodeBox})

			'Preenche os Combos
			StatusCombo.Items.Clear()
			' Elsewhere the status number is read with Val(StatusCombo.Text), and 0 hides the
			' extra fields while any other value shows them. Each item's text therefore has to
			' begin with the number the rest of the form compares against.
			StatusCombo.Items.Add(StringResources.GetCachedString(1276824889))
			StatusCombo.Items.Add(StringResources.GetCachedString(1276921538))
			StatusCombo.Items.Add(StringResources.GetCachedString(1275794608))
			' Selecting index 0 in the newly cleared combo raises SelectedIndexChanged. The
			' explicit call below applies the field visibility whether or not that event fired.
			StatusCombo.SelectedIndex = 0
			CAD_ListaGuiasCAD_Click(StatusCombo, New System.EventArgs)

			'Desenha Flexgrid
			ItemsGrid.SetCol(StringResources.GetCachedString(1276819533), New String("@"c, 50) & StringResources.GetCachedString(1276641638), CType(0, NORRARA.Visual.TiposDados), False, 0, False, Nothing, False)
			' Column 1 holds the values that SaveRecord and TotalizaColunas parse with ValEx and
			' sum. Column 0 holds the text that must be non-empty on save and that becomes part of
			' each row's key.
			ItemsGrid.SetCol(StringResources.GetCachedString(1276651479), StringResources.GetCachedString(1276192797) & ReportHelper.BuildDelimiterText(True), CType(2, NORRARA.Visual.TiposDados), False, 0, False, Nothing, False)
			' Rows can be added and removed freely, because every row present is checked on save
			' and written again.
			ItemsGrid.AllowInsertRemoveRows = True

			' With posting mode off, saves started from the button pass True as their Not
			' IsPosting argument.
			IsPosting = False

			' Each Configura call binds a box to its data type, to its lookup button and, where
			' given, to the link label that opens the related form. The code boxes use type 1 and
			' the total uses type 2.
			CodeBox.Configura(CType(1, NORRARA.Visual.TiposDados), LookupProduct, Nothing, 0, False)
			TotalText.Configura(CType(2, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
			ItemCode.Configura(CType(1, NORRARA.Visual.TiposDados), LookupItem, LinkNote, 0, False)
			CustomerCode.Configura(CType(1, NORRARA.Visual.TiposDados), LookupCustomer, LinkCustomer, 0, False)
			CategoryCode.Configura(CType(1, NORRARA.Visual.TiposDados), LookupCategory, LinkProduct, 0, False)
			SeqCode.Configura(CType(1, NORRARA.Visual.TiposDados), LookupSeq, LinkSeq, 0, False)
			CodeExtra.Configura(CType(1, NORRARA.Visual.TiposDados), Nothing, LinkCategory, 0, False)

			'Inicializa Guias
			Dim LocalTabControl As System.Windows.Forms.TabControl
			' The tab control is passed to RestoreSelectedTab through a local variable and then
			' assigned back to Tabs. CAD_FormClosing stores the selection again with
			' SaveSelectedTab.
			LocalTabControl = Tabs
			FormStateHelpers.RestoreSelectedTab(LocalTabControl)
			Tabs = LocalTabControl

			'Inicializa o Form pondo um novo no registro de cadastro
			NewRecord(Nothing, Nothing)

			'Marca inicialização do form como TRUE
			initialized = True

		End If

	End Sub

	''' <summary>
	''' Carrega e exibe as informações que definem a forma do objeto na tela
	''' </summary>
	Private Sub CAD_InfoObjeto(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

		' The icon is set and the window is registered with the main window under its caption and
		' name before Initialize runs. Initialize does its setup only once per instance.
		Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)

		AppHost.AppSession.MainWindow.Register(Text, Me.Name, False)

		'Inicializa o Form
		Initialize(False)

	End Sub

	''' <summary>
	''' Salva e libera os objetos do form da memória
	''' </summary>
	Private Sub CAD_Dispose(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed

		' Repeats the same Register call that Load makes, then disposes the form.
		AppHost.AppSession.MainWindow.Register(Text, Me.Name, False)

		'Libera o Form da memória
		MyBase.Dispose()

	End Sub

	Private Sub CAD_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing

		' Pairs with RestoreSelectedTab in Initialize, so the chosen tab is remembered between
		' openings.
		FormStateHelpers.SaveSelectedTab(Tabs)

	End Sub

	''' <summary>
	''' Builds the popup menu for the current record. It offers one option only when the record
	''' exists and either of two fields read from it is zero or less. Choosing that option asks for
	''' a positive number, fills the entry form from this record and saves it, then saves this
	''' record in posting mode.
	''' </summary>
	Private Sub CAD_PopupControl(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuButton.Click

		Dim selecao As New NORRARA.Visual.PopUpMenu
		selecao.Title = StringResources.GetCachedString(1275791597)
		Dim resultmenu As String
		Dim acaodoform As String

		' The existence check and both field reads use the same filter built from
		' Val(CodeBox.Text), so a code that is not numeric becomes 0.
		If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276739584), StringResources.GetCachedString(1276823411) & CStr(Val(CodeBox.Text)), True, StringResources.GetCachedString(1276682617)) Then
			' Or evaluates both field reads every time. The option is added when either value,
			' taken through Val, is zero or less, and an empty field counts as 0.
			If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276514395), StringResources.GetCachedString(1276739584), StringResources.GetCachedString(1276823411) & CStr(Val(CodeBox.Text)), False)) <= 0 Or Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276824784), StringResources.GetCachedString(1276739584), StringResources.GetCachedString(1276823411) & CStr(Val(CodeBox.Text)), False)) <= 0 Then
				selecao.AddMenu(StringResources.GetCachedString(1276527128), StringResources.GetCachedString(1275791566), False, False, True, True, Nothing)
			End If
		End If

		' The chosen item text is trimmed and lowercased before it is compared with the item key.
		' Closing the menu without a choice matches nothing, so the method runs straight to its
		' end.
		resultmenu = selecao.ShowPopupMenu(MenuButton)

		acaodoform = LCase(Trim(resultmenu))

		' The access check in Autorizado mode must pass before any field or form is changed.
		If acaodoform = StringResources.GetCachedString(1275791566) Then
			If AccessControl.CheckAccess(StringResources.GetCachedString(1276647086), StringResources.GetCachedString(1276644140), DialogMode.Autorizado, True, "", False) = True Then

				Dim MensagemUsuario As String = ""

				' Repeats the prompt until Val gives a positive number, so input such as "abc" or
				' "-3" asks again. Cancelling the input box returns False and leaves the method.
				While Val(MensagemUsuario) <= 0

					If NORRARA.Visual.Forms.Digitar(StringResources.GetCachedString(1276527128), StringResources.GetCachedString(1275791580), MensagemUsuario, 9, CType(1, NORRARA.Visual.TiposDados), False, "") = False Then
						selecao = Nothing
						Exit Sub
					End If

				End While

				' The entry form is initialised before any of its boxes are written.
				AppHost.AppSession.EntryForm.Initialize(False)

				' When the status number is not 1, the combo moves to the item found by the given
				' text and the visibility handler runs again. The status-dependent fields are then
				' visible and filled with defaults before they are copied.
				If Val(StatusCombo.Text) <> 1 Then
					StatusCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(StatusCombo, StringResources.GetCachedString(1276651315), True, True, -1)
					'Atualiza os valores dos campos
					CAD_ListaGuiasCAD_Click(StatusCombo, New System.EventArgs)
				End If
				' The pending count goes into the category only when it is empty or not positive,
				' so a value the user typed is kept.
				If Val(CategoryCode.Text) <= 0 Then
					CategoryCode.Text = CStr(BillingCalculator.GetPendingCount(False, 0))
				End If

				' The typed number goes both to CodeExtra and to the entry form's account code.
				' The entry form's series and account code are set before LoadRecord is called.
				CodeExtra.Text = CStr(Val(MensagemUsuario))
				AppHost.AppSession.EntryForm.seriesBox.Text = CategoryCode.Text
				AppHost.AppSession.EntryForm.accountCodeBox.Text = CStr(Val(MensagemUsuario))

				AppHost.AppSession.EntryForm.LoadRecord()

				' These boxes are written after LoadRecord, so whatever LoadRecord put there is
				' overwritten with this record's sequence, total and a text built from the item
				' code and description.
				AppHost.AppSession.EntryForm.itemNameBox.Text = SeqCode.Text
				AppHost.AppSession.EntryForm.numberBox.Text = TotalText.Text
				AppHost.AppSession.EntryForm.phoneBox.Text = StringResources.GetCachedString(1275791375) & CStr(Val(ItemCode.Text)) & StringResources.GetCachedString(1276645201) & ItemDescription.Text

				' _saved is cleared first so that the check below reflects only this save. _isNew
				' is True only for the length of the OnSaveClicked call and is reset afterwards.
				AppHost.AppSession.EntryForm._isNew = True
				AppHost.AppSession.EntryForm._saved = False
				AppHost.AppSession.EntryForm.OnSaveClicked(Nothing, Nothing)
				AppHost.AppSession.EntryForm._isNew = False

				' This record is saved only when the entry form's save succeeded. Otherwise the
				' status returns to index 0 and the entry form is closed.
				If AppHost.AppSession.EntryForm._saved = True Then

					' In posting mode SaveRecord passes False as its Not IsPosting argument.
					' SaveSucceeded is cleared so that a validation exit inside SaveRecord counts
					' as a failure.
					IsPosting = True
					SaveSucceeded = False

					' SaveRecord runs its own access check in Senha mode and all its validations,
					' and any of them can stop it before it writes.
					Call Me.SaveRecord(SaveButton, New System.EventArgs)

					If SaveSucceeded = False Then

						' On failure the status is reset to index 0, the fields are refreshed and
						' the entry form is closed.
						NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275791469), MsgBoxStyle.Exclamation, "")
						StatusCombo.SelectedIndex = 0
						'Atualiza os valores dos campos
						CAD_ListaGuiasCAD_Click(StatusCombo, New System.EventArgs)

						AppHost.AppSession.EntryForm.Close()

					Else

						NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275791856), MsgBoxStyle.Information, "")

						' On success the entry form is shown or activated under the same
						' permission key used by the access check for the menu option.
						FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.EntryForm, False, False, True, True, StringResources.GetCachedString(1276647086), DialogMode.Autorizado, System.Windows.Forms.DialogResult.None)

					End If

					' Posting mode is cleared on both outcomes once SaveRecord has returned.
					IsPosting = False

				Else

					StatusCombo.SelectedIndex = 0
					'Atualiza os valores dos campos
					Me.CAD_ListaGuiasCAD_Click(StatusCombo, New System.EventArgs)

					AppHost.AppSession.EntryForm.Close()

				End If

			End If

		End If

		' Reached on every path except a cancelled input box, which clears the menu itself before
		' leaving.
		selecao = Nothing

	End Sub

	''' <summary>
	''' Deletes the header record for the current code. Only when that delete succeeds are the grid
	''' rows and one related row removed from the two other tables.
	''' </summary>
	Private Sub CAD_BotaoExcluirFormLigado_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DeleteButton.Click

		' Passes Not IsPosting, so a delete started from the button runs with True there.
		Dim Excluiu As Boolean = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276739584), StringResources.GetCachedString(1276823411) & CStr(Val(CodeBox.Text)), Not IsPosting, True, False, StringResources.GetCachedString(1276647978), "", "")

		Me.Enabled = False
		If Excluiu = True Then
			AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276739940), StringResources.GetCachedString(1276823411) & CStr(Val(CodeBox.Text)), False, True, True, StringResources.GetCachedString(1276647978), "", "")

			' This filter is built from the code and the literal 12 placed between two resource
			' strings.
			AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276705991), StringResources.GetCachedString(1276170634) & CStr(Val(CodeBox.Text)) & StringResources.GetCachedString(1275791686) & 12 & StringResources.GetCachedString(1275795120), False, True, True, StringResources.GetCachedString(1276647978), "", "")
		End If
		Me.Enabled = True
		' After a delete the flag becomes Neg. Otherwise it stays Cinza if it was already gray and
		' becomes Pos if not, so a failed delete keeps an unsaved record gray and shows Pos for a
		' loaded one.
		StatusFlag.Signal(If(Excluiu, NORRARA.Visual.InfoFlag.Flags.Neg, (If(StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Cinza, NORRARA.Visual.InfoFlag.Flags.Pos))))

	End Sub

	''' <summary>
	''' Validates the fields, writes the header record, replaces its grid rows, deletes one related
	''' row and, for a nonzero status with no extra code, registers an event. A failed validation
	''' shows a message, focuses the field and exits before the form is disabled, leaving the flag
	''' as it was.
	''' </summary>
	Public Sub SaveRecord(ByVal sender As Object, ByVal e As EventArgs) Handles SaveButton.Click

#Region "Valida campos"

		' If the check fails, the method exits without any message from this code, and
		' SaveSucceeded keeps its previous value.
		If AccessControl.CheckAccess(StringResources.GetCachedString(1276645601), StringResources.GetCachedString(1276644140), DialogMode.Senha, True, "", False) = True Then

			If Val(CodeBox.Text) <= 0 Then
				NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276823372), MsgBoxStyle.Exclamation, "")
				NORRARA.Visual.Forms.Foco(CodeBox, True, True)
				Exit Sub
			End If

			' When ValidateRecordStatus returns False, this code only moves the focus; it shows no
			' message of its own.
			If AccountingRules.ValidateRecordStatus(CInt(Val(ItemCode.Text)), True, True, TriState.UseDefault, StringResources.GetCachedString(1276825204)) = False Then
				NORRARA.Visual.Forms.Foco(ItemCode, True, True)
				Exit Sub
			End If

			' The total must parse through ValEx to a value greater than 0.
			If NORRARA.Numeros.ValEx(TotalText.Text, CType(0, NORRARA.Numeros.TiposNumerosValEx)) <= 0 Then
				NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275795087), MsgBoxStyle.Exclamation, "")
				NORRARA.Visual.Forms.Foco(TotalText, True, True)
				Exit Sub
			End If

			' The category and extra-code checks run only for a nonzero status, which matches the
			' fields that CAD_ListaGuiasCAD_Click shows.
			If Val(StatusCombo.Text) > 0 Then

				If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276706590), StringResources.GetCachedString(1276644309) & CStr(Val(CategoryCode.Text)), True, StringResources.GetCachedString(1276682617)) = False Then
					NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276515034), MsgBoxStyle.Exclamation, "")
					NORRARA.Visual.Forms.Foco(CategoryCode, True, True)
					Exit Sub
				ElseIf Val(CodeExtra.Text) > 0 Then
					' The extra code is checked together with the category as a pair, and only
					' when it is positive.
					If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276533563), StringResources.GetCachedString(1276533058) & CStr(Val(CategoryCode.Text)) & StringResources.GetCachedString(1276824829) & CStr(Val(CodeExtra.Text)), True, StringResources.GetCachedString(1276682617)) = False Then
						NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275795138), MsgBoxStyle.Exclamation, "")
						NORRARA.Visual.Forms.Foco(CodeExtra, True, True)
						Exit Sub
					End If
				End If

			End If

			' The test is <> 0 rather than > 0, so a negative sequence code is also looked up.
			If Val(SeqCode.Text) <> 0 Then
				If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276698272), StringResources.GetCachedString(1276644309) & CStr(Val(SeqCode.Text)), True, StringResources.GetCachedString(1276682617)) = False Then
					NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276504502), MsgBoxStyle.Exclamation, "")
					NORRARA.Visual.Forms.Foco(SeqCode, True, True)
					Exit Sub
				End If
			End If

			'Valida data
			If DateFrom.Value > DateTo.Value Then
				' The start date must not be after the end date.
				NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275794977), MsgBoxStyle.Exclamation, "")
				NORRARA.Visual.Forms.Foco(DateTo, True, True)
				Exit Sub
			End If

			' Because DateFrom is no later than DateTo at this point, this test amounts to
			' ReferenceDate >= DateTo. For example, a period from 1 Mar to 31 Mar with reference
			' 15 Mar fails, and reference 31 Mar passes.
			If ReferenceDate.Value < DateFrom.Value Or ReferenceDate.Value < DateTo.Value Then
				NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275795055), MsgBoxStyle.Exclamation, "")
				NORRARA.Visual.Forms.Foco(ReferenceDate, True, True)
				Exit Sub
			End If

			' The amount may not exceed the total, so a total of 100.00 with an amount of 120.00
			' fails and an amount of 80.00 passes. This one message goes through
			' AccountingRules.ShowMessage.
			If NORRARA.Numeros.ValEx(TotalText.Text, CType(0, NORRARA.Numeros.TiposNumerosValEx)) < NORRARA.Numeros.ValEx(AmountText.Text, CType(0, NORRARA.Numeros.TiposNumerosValEx)) Then
				AccountingRules.ShowMessage(StringResources.GetCachedString(1275795388), MsgBoxStyle.Exclamation)
				NORRARA.Visual.Forms.Foco(AmountText, True, True)
				Exit Sub
			End If

#End Region

		Else
			' Access denied: nothing is validated or written.
			Exit Sub
		End If

		'Varre o flexgrid para ver se está todo preenchido
		Dim c As Integer

		' Every row needs non-blank text in column 0, and the first blank row is selected and
		' focused. A grid with no rows passes this check.
		For c = 0 To ItemsGrid.Rows - 1

			If Trim(ItemsGrid.TextMatrix(c, 0)) = "" Then
				NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275795416), MsgBoxStyle.Exclamation, "")
				ItemsGrid.Row = c
				ItemsGrid.Col = 0
				NORRARA.Visual.Forms.Foco(ItemsGrid, True, True)
				Exit Sub
			End If

		Next c

		' The form stays disabled through all the writes and is enabled again below on both
		' outcomes.
		Me.Enabled = False

		' Fourteen field names are paired by position with fourteen values, so both arrays must
		' change together. CodeBox_TextChanged reads the record back with the same keys. The first
		' value is 0 when the status is 0 and otherwise the amount formatted to two decimals, and
		' the total goes through ValEx before it is formatted.
		SaveSucceeded = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276739584),
												  New String() {StringResources.GetCachedString(1276517478), StringResources.GetCachedString(1276517399), StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1275744039), StringResources.GetCachedString(1275744049), StringResources.GetCachedString(1276651479), StringResources.GetCachedString(1276836372), StringResources.GetCachedString(1276682548), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276824784), StringResources.GetCachedString(1276921529), StringResources.GetCachedString(1276868179), StringResources.GetCachedString(1276870083), StringResources.GetCachedString(1276514395)},
												  New Object() {If(Val(StatusCombo.Text) = 0, CObj(0), ReportHelper.FormatTwoDecimals(AmountText.Text, "")), HiddenDate.Value, Val(CodeBox.Text), DateFrom.Value, DateTo.Value, ReportHelper.FormatTwoDecimals(CStr(NORRARA.Numeros.ValEx(TotalText.Text, CType(0, NORRARA.Numeros.TiposNumerosValEx))), ""), Val(CustomerCode.Text), Val(ItemCode.Text), NotesText.Text, Val(StatusCombo.Text), ReferenceDate.Value, Val(SeqCode.Text), Val(CategoryCode.Text), Val(CodeExtra.Text)},
												  StringResources.GetCachedString(1276823411) & CStr(Val(CodeBox.Text)),
												  Not IsPosting, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, "", "")

		If SaveSucceeded = True Then

			' All stored rows for this code are deleted before the grid is written again, so rows
			' removed from the grid do not survive. It is the same delete the delete handler runs.
			AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276739940), StringResources.GetCachedString(1276823411) & CStr(Val(CodeBox.Text)), False, True, True, StringResources.GetCachedString(1276647978), "", "")

			'Grava as linhas do grid
			For c = 0 To ItemsGrid.Rows - 1

				' Each row is keyed by the code plus the column 0 text, with single quotes doubled
				' before the text is placed in the filter. Two rows with the same column 0 text
				' produce the same filter, and the results of these writes are not checked.
				AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276739940), New String() {StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276651479)},
														New Object() {Val(CodeBox.Text), ItemsGrid.TextMatrix(c, 0), NORRARA.Numeros.ValEx(ItemsGrid.TextMatrix(c, 1), CType(0, NORRARA.Numeros.TiposNumerosValEx))},
														StringResources.GetCachedString(1276823411) & CStr(Val(CodeBox.Text)) & StringResources.GetCachedString(1275795228) & Replace(ItemsGrid.TextMatrix(c, 0), "'", "''") & StringResources.GetCachedString(1276645316),
														False, True, CStr(True), StringResources.GetCachedString(1276648177), False, False, False, "", "")
			Next

			' Removes the related row, filtered by the code and the literal 12.
			AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276705991), StringResources.GetCachedString(1276170634) & CStr(Val(CodeBox.Text)) & StringResources.GetCachedString(1276170652) & 12 & StringResources.GetCachedString(1275795319), False, True, True, StringResources.GetCachedString(1276647978), "", "")

			' The event is registered only for a nonzero status with no positive extra code. Its
			' value is the amount, unless the amount is 0 or less, in which case the total is
			' used; for example, an empty amount with a total of 250 registers 250.
			If Val(StatusCombo.Text) <> 0 Then
				If Val(CodeExtra.Text) <= 0 Then
					BillingCalculator.RegisterScoreEvent(StringResources.GetCachedString(1275795277) & CStr(DateFrom.Value) & StringResources.GetCachedString(1277059770) & CStr(DateTo.Value),
												If(NORRARA.Numeros.ValEx(AmountText.Text, CType(0, NORRARA.Numeros.TiposNumerosValEx)) <= 0, NORRARA.Numeros.ValEx(TotalText.Text, CType(0, NORRARA.Numeros.TiposNumerosValEx)), NORRARA.Numeros.ValEx(AmountText.Text, CType(0, NORRARA.Numeros.TiposNumerosValEx))),
												StringResources.GetCachedString(1275794595), False, EntryKind.Ncm, "", CStr(Val(CodeBox.Text)), 0, CInt(Val(ItemCode.Text)), CInt(Val(CategoryCode.Text)), HiddenDate.Value, True, 0, 0, 0, "", 0, "", CInt(Val(SeqCode.Text)), True, -1, "", ChoiceMode.None)
				End If
			End If

		End If

		Me.Enabled = True

		' Pos on success. On failure the flag stays Cinza if it was gray and becomes Neg
		' otherwise.
		StatusFlag.Signal(If(SaveSucceeded = True, NORRARA.Visual.InfoFlag.Flags.Pos, (If(StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Cinza, NORRARA.Visual.InfoFlag.Flags.Neg))))

	End Sub

	Private Sub CAD_BotaoPrimeiro_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FirstButton.Click

		' The four navigation buttons differ only in the direction they pass to
		' CadastroMovimentaRegistro.
		CadastroMovimentaRegistro(NORRARA.Dados.TiposMov.Primeiro)

	End Sub

	Private Sub CAD_BotaoAnterior_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PreviousButton.Click

		CadastroMovimentaRegistro(NORRARA.Dados.TiposMov.Anterior)

	End Sub

	Private Sub CAD_BotaoProximo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NextButton.Click

		CadastroMovimentaRegistro(NORRARA.Dados.TiposMov.Proximo)

	End Sub

	Private Sub CAD_BotaoUltimo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LastButton.Click

		CadastroMovimentaRegistro(NORRARA.Dados.TiposMov.Ultimo)

	End Sub

	Private Sub CadastroMovimentaRegistro(ByVal Tipomovimento As NORRARA.Dados.TiposMov)

		' Moves from the current code in the given direction, passing CodeBox as the box for the
		' code field. A change to its text raises CodeBox_TextChanged, which loads the record
		' found.
		AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276739584), StringResources.GetCachedString(1276823411) & CStr(Val(CodeBox.Text)), New String() {StringResources.GetCachedString(1276647699)}, New NORRARA.Visual.TextBox() {CodeBox}, Tipomovimento, "", False, "")

	End Sub

	Public Sub NewRecord(ByVal sender As Object, ByVal e As EventArgs) Handles NewButton.Click

		' Writing the new code raises CodeBox_TextChanged, which finds no record, clears the
		' fields and signals Neg. The Cinza signal below then marks the record as new.
		CodeBox.Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276739584), StringResources.GetCachedString(1276647699), "", False, True, False, "", "")
		NORRARA.Visual.Forms.Foco(CodeBox, True, True)
		StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Cinza)

	End Sub

	Private Sub LookupSeq_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles LookupSeq.Click

		' Each lookup writes the chosen code into its box, and that box's TextChanged handler
		' refreshes the matching description.
		FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643678), SeqCode, "", "", AddressSearchForm.FieldSlot.None, "")

	End Sub

	Private Sub LookupCustomer_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles LookupCustomer.Click

		FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645505), CustomerCode, "", "", AddressSearchForm.FieldSlot.None, "")

	End Sub

	Private Sub LookupCategory_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles LookupCategory.Click

		FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643783), CategoryCode, "", "", AddressSearchForm.FieldSlot.None, "")

	End Sub

	Private Sub LookupProduct_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles LookupProduct.Click

		' A product chosen here lands in CodeBox, which loads that record.
		FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645601), CodeBox, "", "", AddressSearchForm.FieldSlot.None, "")

	End Sub

	Private Sub LookupItem_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles LookupItem.Click

		Dim retorno As Boolean

		retorno = FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645522), ItemCode, "", "", AddressSearchForm.FieldSlot.None, "")

		' After a confirmed choice the item details are reloaded directly, in addition to any
		' TextChanged the dialog itself raises.
		If retorno = True Then
			ItemCode_TextChanged(ItemCode, New System.EventArgs)
		End If

	End Sub

	''' <summary>
	''' Status 0 hides the extra fields and clears them. Any other status shows them and fills in
	''' defaults, overwriting AmountText, CategoryCode and HiddenDate, which is why
	''' CodeBox_TextChanged sets those three after calling this.
	''' </summary>
	Private Sub CAD_ListaGuiasCAD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles StatusCombo.SelectedIndexChanged

		If Val(StatusCombo.Text) = 0 Then

			HiddenDate.Visible = False
			' The same fixed date is written by CodeBox_TextChanged when no record is found.
			HiddenDate.Value = #1/1/1753#

			CaptionAmount.Visible = False
			CaptionDesc.Visible = False

			AmountText.Visible = False
			AmountText.Text = ""

			LinkProduct.Visible = False

			CategoryCode.Visible = False
			CategoryCode.Text = ""

			LookupCategory.Visible = False
			NoteCode.Visible = False

			LinkCategory.Visible = False

			CodeExtra.Visible = False
			CodeExtra.Text = ""

		Else

			HiddenDate.Visible = True
			HiddenDate.Value = Today

			CaptionAmount.Visible = True
			CaptionDesc.Visible = True

			AmountText.Visible = True
			' The amount defaults to the current total.
			AmountText.Text = TotalText.Text

			LinkProduct.Visible = True

			CategoryCode.Visible = True
			' The category defaults to GetPendingCount(False, 0), the same value used by the popup
			' flow and by the not-found branch of the loader.
			CategoryCode.Text = CStr(BillingCalculator.GetPendingCount(False, 0))

			LookupCategory.Visible = True
			NoteCode.Visible = True

			LinkCategory.Visible = True

			' CodeExtra is shown, but its text is left unchanged.
			CodeExtra.Visible = True

		End If

	End Sub

	Public Sub OpenItemLink(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkCategory.LinkClicked

		' The category and extra code are pushed to the entry form and loaded only if the form
		' could be shown under the permission check.
		If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.EntryForm, False, False, True, True, StringResources.GetCachedString(1276647086), DialogMode.Autorizado, System.Windows.Forms.DialogResult.None) Then
			AppHost.AppSession.EntryForm.seriesBox.Text = CategoryCode.Text
			AppHost.AppSession.EntryForm.accountCodeBox.Text = CodeExtra.Text
			AppHost.AppSession.EntryForm.LoadRecord()
		End If

	End Sub

	Public Sub OpenDescriptionLink(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkNote.LinkClicked

		' The item code is copied into the opened form's code box only when ShowOrActivateForm
		' returns True.
		If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.CustomerForm2, False, False, True, True, StringResources.GetCachedString(1276645522), DialogMode.Autorizado, System.Windows.Forms.DialogResult.None) Then
			AppHost.AppSession.CustomerForm2.CodeBox.Text = ItemCode.Text
		End If

	End Sub

	Public Sub OpenCustomerLink(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkCustomer.LinkClicked

		' The customer code is copied into the opened form's code box only when the form could be
		' shown.
		If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditForm12, False, False, True, True, StringResources.GetCachedString(1276645505), DialogMode.Autorizado, System.Windows.Forms.DialogResult.None) Then
			AppHost.AppSession.RecordEditForm12.CodeBox.Text = CustomerCode.Text
		End If

	End Sub

	Public Sub OpenCategoryLink(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkProduct.LinkClicked

		' The category code is copied into the opened form's code box only when the form could be
		' shown.
		If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ControlHandle, False, False, True, True, StringResources.GetCachedString(1276643783), DialogMode.Autorizado, System.Windows.Forms.DialogResult.None) Then
			AppHost.AppSession.ControlHandle.CodeBox.Text = CategoryCode.Text
		End If

	End Sub

	Public Sub OpenSeqLink(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkSeq.LinkClicked

		' The sequence code is copied into the opened form's code box only when the form could be
		' shown.
		If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.CategoryLookupForm, False, False, True, True, StringResources.GetCachedString(1276643678), DialogMode.Autorizado, System.Windows.Forms.DialogResult.None) Then
			AppHost.AppSession.CategoryLookupForm.CodeTextBox.Text = SeqCode.Text
		End If

	End Sub

	Private Sub ItemCode_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ItemCode.TextChanged

		' Any change to the item code reloads the item details, which can replace CustomerCode and
		' TotalText.
		LoadItemDetails()

	End Sub

	Private Sub CodeBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CodeBox.TextChanged

		Dim rs As NORRARA.Dados.Recordset = Nothing

		' Nothing is loaded while BlockButton is checked. Otherwise the form and the flag are
		' disabled until the grid and totals have been refreshed.
		If Not BlockButton.Checked Then

			Me.Enabled = False
			StatusFlag.Disabled = True

			' When the count returned is positive, the fields are filled from rs; otherwise the
			' form is reset to a blank record.
			If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275794571) & CStr(Val(CodeBox.Text)), rs, "", True, "", False) > 0 Then

				' Each date is copied only when IsDate accepts the stored value, so a null or
				' invalid date keeps what the picker already shows.
				If IsDate(rs.ValueDate(StringResources.GetCachedString(1275744039))) Then
					DateFrom.Value = rs.ValueDate(StringResources.GetCachedString(1275744039))
				End If
				If IsDate(rs.ValueDate(StringResources.GetCachedString(1275744049))) Then
					DateTo.Value = rs.ValueDate(StringResources.GetCachedString(1275744049))
				End If
				If IsDate(rs.ValueDate(StringResources.GetCachedString(1276921529))) Then
					ReferenceDate.Value = rs.ValueDate(StringResources.GetCachedString(1276921529))
				End If

				' Writing ItemCode raises LoadItemDetails, which replaces CustomerCode and
				' TotalText from the item. The next lines set both again, so the values stored
				' with this record win.
				ItemCode.Text = CStr(rs.Value(StringResources.GetCachedString(1276682548)))
				' The stored total passes through a late-bound call on NORRARA.Numeros, with the
				' member name taken from resources, and is then formatted to two decimals.
				TotalText.Text = ReportHelper.FormatTwoDecimals(CStr(Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {rs.Value(StringResources.GetCachedString(1276651479))}, Nothing, Nothing, Nothing)), "")
				CustomerCode.Text = CStr(rs.Value(StringResources.GetCachedString(1276836372)))
				CodeExtra.Text = CStr(rs.Value(StringResources.GetCachedString(1276514395)))
				SeqCode.Text = CStr(rs.Value(StringResources.GetCachedString(1276868179)))
				NotesText.Text = CStr(rs.Value(StringResources.GetCachedString(1276644303)))

				' The combo item is located by the numeric status text, and the visibility handler
				' then runs again for it.
				StatusCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(StatusCombo, CStr(Val(rs.Value(StringResources.GetCachedString(1276824784)))), True, True, -1)
				CAD_ListaGuiasCAD_Click(StatusCombo, New System.EventArgs)

				' These are set after the status refresh, which would otherwise replace them with
				' the total, the pending count and today's date.
				CategoryCode.Text = CStr(rs.Value(StringResources.GetCachedString(1276870083)))
				' Set after the status refresh, as the comment above explains.
				AmountText.Text = ReportHelper.FormatTwoDecimals(CStr(rs.Value(StringResources.GetCachedString(1276517478))), "")
				HiddenDate.Value = rs.ValueDate(StringResources.GetCachedString(1276517399))

				StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Pos)

			Else

				' The not-found branch resets the dates to today, empties the codes and gives the
				' category the pending count.
				ReferenceDate.Value = Today
				DateFrom.Value = Today
				DateTo.Value = Today
				ItemCode.Text = ""
				TotalText.Text = ""
				CustomerCode.Text = ""
				CategoryCode.Text = CStr(BillingCalculator.GetPendingCount(False, 0))
				CodeExtra.Text = ""
				SeqCode.Text = ""
				NotesText.Text = ""

				' Status index 0 hides the extra fields and clears them. AmountText and HiddenDate
				' are then set explicitly.
				StatusCombo.SelectedIndex = 0
				CAD_ListaGuiasCAD_Click(StatusCombo, New System.EventArgs)

				AmountText.Text = ""
				HiddenDate.Value = #1/1/1753#

				StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Neg)

			End If

			Dim db As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
			' The grid is filled with the rows stored for this code, and the database object is
			' then set back on the session.
			ItemsGrid.AddSql(db, StringResources.GetCachedString(1275794679) & CStr(Val(CodeBox.Text)) & StringResources.GetCachedString(1275794490), False, True, False)
			AppSession.SetDatabase(db)

			' Passes False so that the totals are refreshed without changing the loaded status.
			TotalizaColunas(False)

			Me.Enabled = True
			rs = Nothing
			StatusFlag.Disabled = False

		End If

	End Sub

	''' <summary>
	''' The description joins two item fields with a separator and the customer and total are
	''' replaced from the item row. When no row is found, only the description is cleared and the
	''' customer and total are kept.
	''' </summary>
	Private Sub LoadItemDetails()

		Dim rs As NORRARA.Dados.Recordset = Nothing

		If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275794448) & CStr(Val(ItemCode.Text)), rs, "", True, "", False) > 0 Then
			ItemDescription.Text = CStr(rs.Value(StringResources.GetCachedString(1276645214)) & StringResources.GetCachedString(1275794838) & rs.Value(StringResources.GetCachedString(1276679521)))
			CustomerCode.Text = CStr(rs.Value(StringResources.GetCachedString(1276836372)))
			TotalText.Text = CStr(rs.Value(StringResources.GetCachedString(1276836443)))
		Else
			ItemDescription.Text = ""
		End If

		rs = Nothing

	End Sub

	Private Sub SeqCode_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SeqCode.TextChanged

		' The description is read by Val of the code, so empty or non-numeric text is looked up as
		' 0.
		SeqDescription.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276698272), StringResources.GetCachedString(1276644309) & CStr(Val(SeqCode.Text)), False)

	End Sub

	Private Sub CategoryCode_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CategoryCode.TextChanged

		NoteCode.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276706590), StringResources.GetCachedString(1276644309) & CStr(Val(CategoryCode.Text)), False)

	End Sub

	Private Sub CustomerCode_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CustomerCode.TextChanged

		CustomerName.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276789296), StringResources.GetCachedString(1276644309) & CStr(Val(CustomerCode.Text)), False)

	End Sub

#Region "Grids"

	Private Sub ItemsGrid_Change(ByVal linha As Integer, ByVal coluna As Integer, ByVal alterado As Boolean) Handles ItemsGrid.Change

		' Passes the form's Enabled state. Edits made while CodeBox_TextChanged has the form
		' disabled therefore never force the status.
		Call TotalizaColunas(Enabled)

	End Sub

	''' <summary>
	''' Sums column 1, shows that sum and the balance (total minus sum), and, when forcarcombo is
	''' True, picks the status from them. For example, with a total of 100, rows of 30 and 50 give
	''' sum 80, balance 20 and index 2, while rows of 70 and 50 give sum 120, balance -20 and index
	''' 1.
	''' </summary>
	Private Sub TotalizaColunas(ByVal forcarcombo As Boolean)

		Dim iLinha As Integer
		Dim TotalQuantidade As Double = 0.0
		Dim ValorAliquota As Double = 0.0

		For iLinha = 0 To ItemsGrid.Rows - 1
			TotalQuantidade = TotalQuantidade + NORRARA.Numeros.ValEx(ItemsGrid.TextMatrix(iLinha, 1), CType(0, NORRARA.Numeros.TiposNumerosValEx))
		Next

		ValorAliquota = NORRARA.Numeros.ValEx(TotalText.Text, CType(0, NORRARA.Numeros.TiposNumerosValEx))
		CaptionSum.Text = StringResources.GetCachedString(1275794912) & ReportHelper.FormatTwoDecimals(CStr(TotalQuantidade), "")
		CaptionBalance.Text = StringResources.GetCachedString(1276506348) & ReportHelper.FormatTwoDecimals(CStr(ValorAliquota - TotalQuantidade), "")

		If forcarcombo = True Then

			If TotalQuantidade > ValorAliquota Then

				' Changing the index raises SelectedIndexChanged, which refreshes the visible
				' fields and their defaults.
				StatusCombo.SelectedIndex = 1

			ElseIf TotalQuantidade > 0 Then

				StatusCombo.SelectedIndex = 2

			Else

				' An empty grid or a sum of 0 or less selects index 0.
				StatusCombo.SelectedIndex = 0

			End If

		End If

	End Sub

#End Region

End Class
