' Imports marked rows from a selection dialog into the results grid, opens lookups that fill
' individual text boxes, runs a guarded removal of the record keyed by the reference text box, and
' builds a popup menu that chooses what InsertSelected receives. Most steps go through the shared
' lookup dialog, the session database and StringResources. The import and removal routines disable
' the form while they work and re-enable it on each exit path after that point. Removal runs its
' access, block and existence checks before any deletion call, and cleanup runs only when the main
' deletion reports success.
Option Strict Off
Option Explicit On

Partial Public NotInheritable Class SelectionForm
	Inherits System.Windows.Forms.Form
	
	Private Sub ImportSelectedRows()
		
		Dim Selecao As NORRARA.Visual.Telas.frmSelecionar
		Dim Linha As Integer
		Dim NovaBusca As String
		Dim TmpSel As NORRARA.Visual.ItemText
		Dim Nome As String
		
		' TmpSel is a throwaway holder for the lookup result; if the dialog returns False the
		' import stops before any query or form is created.
		TmpSel = New NORRARA.Visual.ItemText("", "", "")
		Nome = StringResources.GetCachedString(1276645981)
		If Not FormStateHelpers.ShowLookupDialog(Nome, TmpSel, "", "", AddressSearchForm.FieldSlot.None, "") Then
			TmpSel = Nothing
			Exit Sub
		End If
		
		' Val keeps only the leading number of the lookup text, so "12abc" puts 12 into the query
		' and non-numeric text puts 0.
		NovaBusca = StringResources.GetCachedString(1276137845) & Val(TmpSel.Text) & StringResources.GetCachedString(1276141067)
		TmpSel = Nothing
		
		Selecao = New NORRARA.Visual.Telas.frmSelecionar
		Selecao.Hide()
		' If PassarSQL fails, the selection form is disposed and a warning shown, so nothing is
		' ever displayed.
		If Not Selecao.PassarSQL(AppSession.GetDatabase, NovaBusca, False) Then
			Selecao.Dispose()
			Selecao = Nothing
			NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276141137), MsgBoxStyle.Exclamation, "")
			Exit Sub
		End If
		
		Selecao.ConfiguraForm(StringResources.GetCachedString(1276141493), StringResources.GetCachedString(1276141546), False, True)
		
		' Calling the mark-all click handler directly, with Nothing arguments, pre-marks every row
		' before the user sees the dialog.
		Selecao.cmdMarcarTodos_Click(Nothing, Nothing)
		
		Selecao.ShowDialog()
		
		' Or evaluates both properties; the import stops if the dialog was not confirmed or no row
		' is left marked.
		If Not Selecao.Ok Or Not Selecao.TemLinhaMarcada Then
			Selecao.Dispose()
			Selecao = Nothing
			Exit Sub
		End If
		
		' The form stays disabled, with a wait cursor, until the rows are added and the refresh
		' has run.
		Me.Enabled = False
		
		NORRARA.Visual.Forms.Cursor(System.Windows.Forms.Cursors.WaitCursor, Nothing)
		GetResultsGrid.AutoRedraw = True
		
		' The value from column 13 of grid row 0 is passed to every new row; with an empty grid,
		' or a value such as "0" or blank that is not positive, it falls back to 1.
		Dim VLRAUXIL As Double
		VLRAUXIL = 0
		If GetResultsGrid.Rows > 0 Then
			VLRAUXIL = NORRARA.Numeros.ValEx(GetResultsGrid.TextMatrix(0, 13), NORRARA.Numeros.TiposNumerosValEx.Normal)
		End If
		
		If VLRAUXIL <= 0 Then VLRAUXIL = 1
		
		' IsLoading is True only around the AddOrUpdateRow calls and is reset before
		' OnPeriodComboChanged runs, so that handler sees it False.
		IsLoading = True
		With Selecao
			' Unmarked rows are skipped; each marked row passes its columns 1 to 3 plus VLRAUXIL,
			' with the remaining arguments fixed at zero, empty or the given flags.
			For Linha = 0 To .TotalLinhas - 1
				If .LinhaMarcada(Linha) Then
					AddOrUpdateRow(.DadosSelecao(Linha, 1), .DadosSelecao(Linha, 2), .DadosSelecao(Linha, 3), 0, VLRAUXIL, 0, 0, 0, "", CStr(0), 0, False, True, "", "", 0, 0)
				End If
			Next 
		End With
		
		Selecao.Dispose()
		Selecao = Nothing
		IsLoading = False
		
		' Invoking the period combo handler directly recomputes the grid once, after all rows are
		' in.
		OnPeriodComboChanged(GetFilterComboBox, New EventArgs())
			
		GetResultsGrid.AutoRedraw = True
		
		Me.Enabled = True
		
		NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
		NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276141353), MsgBoxStyle.Information, "")
	End Sub
	
	''' <summary>
	''' Appends the lookup value to its text box; the next handler does the same for the code box.
	''' </summary>
	Private Sub FormatTextBox(sender As Object, e As System.EventArgs)
		FormStateHelpers.AppendLookupValue(SeventeenthTextBox, False, True)
	End Sub
	
	Private Sub FormatSecondTextBox(sender As Object, e As System.EventArgs)
		FormStateHelpers.AppendLookupValue(GetCodeTextBox, False, True)
	End Sub
	
	Private Sub LookupTextBox(sender As Object, e As System.EventArgs)
		Dim Nome As String
		
		Nome = StringResources.GetCachedString(1276646528)
		' The lookup writes straight into SecondEditedTextBox, and its Boolean result is ignored.
		FormStateHelpers.ShowLookupDialog(Nome, SecondEditedTextBox, "", "", AddressSearchForm.FieldSlot.None, "")
	End Sub
	
	Private Sub ClearTaggedField(sender As Object, e As System.EventArgs)
		Dim Nome As String
		
		Nome = StringResources.GetCachedString(1276645544)
		' A filter is passed only when the complement box holds a nonzero number; "0", blank or
		' non-numeric text gives an empty filter.
		FormStateHelpers.ShowLookupDialog(Nome, GetPhoneTextBox, If(Val(GetComplementTextBox.Text) <> 0, StringResources.GetCachedString(1276141335) & Val(GetComplementTextBox.Text), ""), "", AddressSearchForm.FieldSlot.None, "")
		' The text is cleared right after the lookup, so any value the dialog placed there is
		' discarded; the Tag holds the marker string only while Text is being reset.
		GetPhoneTextBox.Tag = StringResources.GetCachedString(1276644140)
		GetPhoneTextBox.Text = ""
		GetPhoneTextBox.Tag = ""
	End Sub
	
	Private Sub FormatDataTextBox(sender As Object, e As System.EventArgs)
		Dim Nome As String
		
		Nome = StringResources.GetCachedString(1276645988)
		FormStateHelpers.ShowLookupDialog(Nome, txtTipo, "", "", AddressSearchForm.FieldSlot.None, "")
	End Sub
	
	Private Sub FormatPrimaryTextBox(sender As Object, e As System.EventArgs)
		Dim Nome As String
		
		Nome = StringResources.GetCachedString(1276645901)
		FormStateHelpers.ShowLookupDialog(Nome, GetDistrictTextBox, "", "", AddressSearchForm.FieldSlot.None, "")
	End Sub
	
	''' <summary>
	''' Handling both FormClosing and FormClosed means SaveSelectedTab runs twice on each close.
	''' </summary>
	Private Sub CloseTabs(sender As Object, e As System.EventArgs) Handles Me.FormClosing, Me.FormClosed
		FormStateHelpers.SaveSelectedTab(MainTabControl)
	End Sub
	
	Private Sub SaveRecord(sender As Object, e As System.EventArgs)
		' The access check in Delete mode and the block check both exit before the form is
		' disabled, so neither needs to re-enable it.
		If AccessControl.CheckAccess(StringResources.GetCachedString(1276647189), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, "", False) = False Then Exit Sub
		
		If AppSession.Session.Logger.IsBlocked(8) Then
			AccessControl.ShowInfo(StringResources.GetCachedString(1276141376))
			Exit Sub
		End If
		
		Me.Enabled = False
		
		' Each existence check below aborts with its own message when a related record matches the
		' reference value, and re-enables the form first.
		If AppSession.GetDatabase.TBRegistroExiste(StringResources.GetCachedString(1276731380), StringResources.GetCachedString(1276130085) & Val(GetReferenceTextBox.Text), True, StringResources.GetCachedString(1276682617)) = True Then
			NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276140688), MsgBoxStyle.Exclamation, "")
			Me.Enabled = True
			Exit Sub
		End If
		
		' The two extra checks against the same table, differing only in the appended condition,
		' run only when the link check flag is on.
		If AppSession.Session.FeatureFlags.IsLinkCheckEnabled() Then
			If AppSession.GetDatabase.TBRegistroExiste(StringResources.GetCachedString(1277014104), StringResources.GetCachedString(1276823411) & Val(GetReferenceTextBox.Text) & StringResources.GetCachedString(1276140604), True, StringResources.GetCachedString(1276682617)) = True Then
				NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276140652), MsgBoxStyle.Exclamation, "")
				Me.Enabled = True
				Exit Sub
			End If
			
			If AppSession.GetDatabase.TBRegistroExiste(StringResources.GetCachedString(1277014104), StringResources.GetCachedString(1276823411) & Val(GetReferenceTextBox.Text) & StringResources.GetCachedString(1276141040), True, StringResources.GetCachedString(1276682617)) = True Then
				NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276140832), MsgBoxStyle.Exclamation, "")
				Me.Enabled = True
				Exit Sub
			End If
		End If
		
		Dim Apagou As Boolean
		
		' Rights come from a field read for this reference; a missing or non-numeric field becomes
		' 0 through Val. When not allowed, the third tab is selected and txtTipo focused.
		If Not AccessControl.GetRecordRights(CInt(Val(AppSession.GetDatabase.TBLerCampoTabela(StringResources.GetCachedString(1276682506), StringResources.GetCachedString(1276936124), StringResources.GetCachedString(1276823411) & Val(GetReferenceTextBox.Text), False)))).Allowed Then
			MainTabControl.SelectedIndex = 2
			AccessControl.ShowInfo("")
			
			NORRARA.Visual.Forms.Foco(txtTipo, True, True)
			Me.Enabled = True
			Exit Sub
		End If
		
		' Dependent cleanup runs only if this deletion returns True, in this order: children, the
		' second table (its result is ignored), the state update, then all address records for the
		' entity.
		If AppSession.GetDatabase.TBApagaRegistro(StringResources.GetCachedString(1276936124), StringResources.GetCachedString(1276823411) & Val(GetReferenceTextBox.Text), True, True, False, StringResources.GetCachedString(1276140880) & Val(GetReferenceTextBox.Text) & StringResources.GetCachedString(1276120056), "", "") = True Then
			AccountingRules.ApplyChangesForChildren(CInt(Val(GetReferenceTextBox.Text)), True)
			
			AppSession.GetDatabase.TBApagaRegistro(StringResources.GetCachedString(1277014104), StringResources.GetCachedString(1276823411) & Val(GetReferenceTextBox.Text), False, True, True, StringResources.GetCachedString(1276647978), "", "")
			
			AccountingRules.SetStateOne(CInt(Val(GetReferenceTextBox.Text)), False)
			
			AppSession.Session.FieldValues.GetAddressService().DeleteEndereco(EnderecoService.TipoEntidade.Propriedade, CInt(Val(GetReferenceTextBox.Text)), EnderecoService.TipoRegistro.Todos)
			
			Apagou = True
		Else
			Apagou = False
		End If
		
		Me.Enabled = True
		' Success shows the normal flag; on failure the flag stays gray if it already is,
		' otherwise it shows failure.
		InfoFlag.Signal(If(Apagou, NORRARA.Visual.InfoFlag.Flags.Nomal, If(InfoFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Gray, NORRARA.Visual.InfoFlag.Flags.Fail)))
	End Sub
	
	Private Sub ShowContextMenu(sender As Object, e As System.EventArgs)
		
		Dim Dominio As String
		Dim Dominio1, Dominio3 As String
		Dim TmpMenu As NORRARA.Visual.PopUpMenu
		Dim VLRSelecionado As String
		Dim VLRAUXIL3 As String
		
		TmpMenu = New NORRARA.Visual.PopUpMenu
		TmpMenu.Title = StringResources.GetCachedString(1276140160)
		
		' Dominio is always read; the three alternates below use the same query with digits 1, 3
		' and 2 appended and are blanked when their feature flag is off.
		Dominio = UCase(Trim(AppSession.GetDatabase.TBLerCampoTabela(StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276730715), StringResources.GetCachedString(1276140258), False)))
		
		Dominio1 = UCase(Trim(AppSession.GetDatabase.TBLerCampoTabela(StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276730715), StringResources.GetCachedString(1276140279) & 1, False)))
		If Not AppSession.Session.FeatureFlags.IsAlternate1Enabled() Then Dominio1 = ""
		
		Dominio3 = UCase(Trim(AppSession.GetDatabase.TBLerCampoTabela(StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276730715), StringResources.GetCachedString(1276140279) & 3, False)))
		If Not AppSession.Session.FeatureFlags.IsAlternate3Enabled() Then Dominio3 = ""
		
		VLRAUXIL3 = UCase(Trim(AppSession.GetDatabase.TBLerCampoTabela(StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276730715), StringResources.GetCachedString(1276140279) & 2, False)))
		If Not AppSession.Session.FeatureFlags.IsAlternate2Enabled() Then VLRAUXIL3 = ""
		
		If Dominio <> "" Then
			' The kind stored for Dominio decides its entries; Primary adds two entries with
			' different keys, so the user picks between the True and False insert modes.
			Select Case CType(CInt(Val(AppSession.GetDatabase.TBLerCampoTabela(StringResources.GetCachedString(1277111819), StringResources.GetCachedString(1276730715), StringResources.GetCachedString(1276648071) & Dominio & StringResources.GetCachedString(1276645316), False))), OutputKind)
			Case OutputKind.Tertiary
				TmpMenu.AddMenu(StringResources.GetCachedString(1276140230) & Dominio & StringResources.GetCachedString(1276140079), StringResources.GetCachedString(1276140036), False, False, True, True, Nothing)
			Case OutputKind.Secondary
				TmpMenu.AddMenu(StringResources.GetCachedString(1276140045) & Dominio & StringResources.GetCachedString(1276140154), StringResources.GetCachedString(1276140036), False, False, True, True, Nothing)
			Case OutputKind.Primary
				TmpMenu.AddMenu(StringResources.GetCachedString(1276140112) & Dominio, StringResources.GetCachedString(1276140472), False, False, True, True, Nothing)
				
				TmpMenu.AddMenu(StringResources.GetCachedString(1276140112) & Dominio & StringResources.GetCachedString(1276140079), StringResources.GetCachedString(1276140036), False, False, True, True, Nothing)
			Case Else
				TmpMenu.AddMenu(StringResources.GetCachedString(1276140427) & Dominio, StringResources.GetCachedString(1276140036), False, False, True, True, Nothing)
			End Select
		End If
		
		' An alternate is offered only when non-empty and not equal to Dominio ignoring case; a
		' separator is added only when Dominio is set and the menu already has items.
		If Dominio1 <> "" AndAlso Not Dominio.Equals(Dominio1, StringComparison.InvariantCultureIgnoreCase) Then
			If Dominio <> "" Then If TmpMenu.MenuCount > 0 Then TmpMenu.AddSep()
			TmpMenu.AddMenu(StringResources.GetCachedString(1276140112) & Dominio1, StringResources.GetCachedString(1276140525), False, False, True, True, Nothing)
			TmpMenu.AddMenu(StringResources.GetCachedString(1276140112) & Dominio1 & StringResources.GetCachedString(1276140079), StringResources.GetCachedString(1276677359), False, False, True, True, Nothing)
		End If
		
		If Dominio3 <> "" AndAlso Not Dominio.Equals(Dominio3, StringComparison.InvariantCultureIgnoreCase) Then
			If Dominio <> "" Then If TmpMenu.MenuCount > 0 Then TmpMenu.AddSep()
			TmpMenu.AddMenu(StringResources.GetCachedString(1276140230) & Dominio3 & StringResources.GetCachedString(1276140079), StringResources.GetCachedString(1277132956), False, False, True, True, Nothing)
		End If
		
		If VLRAUXIL3 <> "" AndAlso Not Dominio.Equals(VLRAUXIL3, StringComparison.InvariantCultureIgnoreCase) Then
			If Dominio <> "" Then If TmpMenu.MenuCount > 0 Then TmpMenu.AddSep()
			TmpMenu.AddMenu(StringResources.GetCachedString(1276140045) & VLRAUXIL3 & StringResources.GetCachedString(1276140154), StringResources.GetCachedString(1277133050), False, False, True, True, Nothing)
		End If
		
		' AndAlso binds tighter than OrElse, so the menu shows when Dominio is empty and any entry
		' exists, or when more than one entry exists. With Dominio set and only its single entry,
		' the menu is skipped and InsertSelected gets an empty string.
		If Dominio.Equals("") AndAlso TmpMenu.MenuCount > 0 OrElse TmpMenu.MenuCount > 1 Then
			' The chosen key is trimmed and lowercased before matching; a key that matches no
			' case, such as from a dismissed menu, inserts nothing.
			VLRSelecionado = LCase(Trim(TmpMenu.ShowPopupMenu(btnInserirPropriedade)))
			Select Case VLRSelecionado
				Case StringResources.GetCachedString(1276140036)
					InsertSelected(Dominio, True)
				Case StringResources.GetCachedString(1276140472)
					InsertSelected(Dominio, False)
				Case StringResources.GetCachedString(1276677359)
					InsertSelected(Dominio1, True)
				Case StringResources.GetCachedString(1276140525)
					InsertSelected(Dominio1, False)
				Case StringResources.GetCachedString(1277132956)
					InsertSelected(Dominio3, True)
				Case StringResources.GetCachedString(1277133050)
					InsertSelected(VLRAUXIL3, True)
			End Select
		Else
			InsertSelected("", True)
		End If
		
		TmpMenu = Nothing
	End Sub
End Class
