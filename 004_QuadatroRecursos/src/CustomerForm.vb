' A customer record editor that loads, navigates, validates, saves and deletes one customer row,
' keyed by the integer in CodeBox. Changing CodeBox's text is the one load path: navigation,
' lookup and the New button all write a code there, and CodeBox_TextChanged then fills every field
' from the database. The address is kept apart in mEnd, edited through a shared modal address
' editor, and written or deleted by the address service only after the customer row itself
' succeeds. StatusFlag shows the record state: gray for an unsaved new code, on for a stored
' record, off for none. Saves and deletes also refresh the active list.
Imports NORRARA
Imports NORRARA.Geral
Imports NORRARA.Dados
Imports NORRARA.Visual.Forms


Public NotInheritable Class CustomerForm

	''' <summary>
	''' Principal address of the customer on screen. It is replaced on every load or clear in
	''' CodeBox_TextChanged, changed only by a confirmed address dialog, and read by
	''' SaveButton_Click both for the state-registration check (its UF) and for the address write.
	''' </summary>
	Private mEnd As Enderecos.DadosEndereco
	''' <summary>
	''' Makes Initialize run its setup once, unless the caller forces it again with pbLigaRecursos.
	''' </summary>
	Private bInicializado As Boolean


	Private Sub InactiveCheck_CheckedChanged(sender As Object, e As System.EventArgs) Handles InactiveCheck.CheckedChanged
		If InactiveCheck.Checked Then
			InactiveCheck.ForeColor = Color.Red
		Else
			' Copies the observations label colour, so an unchecked box goes back to the normal
			' label colour.
			InactiveCheck.ForeColor = ObservationsLabel.ForeColor
		End If
	End Sub

	Private Sub DeleteButton_Click(sender As Object, e As System.EventArgs) Handles DeleteButton.Click
		Dim bOk As Boolean

		' The access check must pass before anything is touched; if it fails, nothing is deleted
		' and the flag is not changed.
		If AccessControl.CheckAccess(StringResources.GetCachedString(1276645901), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, String.Empty, False) Then
			' The form stays disabled for the whole delete, so no edits or clicks can land between
			' the row delete and the address delete.
			Me.Enabled = False
			bOk = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276685597), StringResources.GetCachedString(1276644309) & Val(CodeBox.Text), True, True, False, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
			If bOk Then
				' The address is removed only after the customer row is deleted, so a failed row
				' delete leaves the address in place.
				AppSession.Session.FieldValues.AddressService.DeleteEndereco(EnderecoService.TipoEntidade.Cliente, CInt(Val(CodeBox.Text)), EnderecoService.TipoRegistro.Principal)
				If AppSession.ActiveHandle IsNot Nothing Then
					AppSession.ActiveHandle.RefreshList()
				End If
			End If
			Me.Enabled = True
			' Success turns the flag off, since the record is gone. On failure a gray (unsaved)
			' flag stays gray; otherwise it goes back on, since the row still exists.
			StatusFlag.Signal(If(bOk, NORRARA.Visual.InfoFlag.Flags.Desligado, If(StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Cinza, NORRARA.Visual.InfoFlag.Flags.Ligado)))
		End If
	End Sub

	Private Sub SaveButton_Click(sender As Object, e As System.EventArgs) Handles SaveButton.Click
		Dim bOk As Boolean
		Dim sMsg As String

		If AccessControl.CheckAccess(StringResources.GetCachedString(1276645901), StringResources.GetCachedString(1276644140), DialogMode.Edit, True, String.Empty, False) Then
			' The full name is the only required field; if it is empty, the validation helper ends
			' the save.
			If FormStateHelpers.ValidateRequiredFields(New String() {StringResources.GetCachedString(1276954986)}, New System.Windows.Forms.TextBox() {FullNameText}, True) Then
				' Val yields 0 for empty or non-numeric text, so a blank code, "0" or "-3" is
				' refused here before any database work.
				If Val(CodeBox.Text) <= 0 Then
					MsgBox(StringResources.GetCachedString(1276819932), MsgBoxStyle.Exclamation, String.Empty)
					Foco(CodeBox, True, True)
					Exit Sub
				End If

				' The tax id is checked as CNPJ or CPF depending on the person-type radio, on
				' digits only. An empty tax id skips both checks.
				If TaxIdBox.Text <> String.Empty And LegalPersonRadio.Checked Then
					If Not Validacoes.Verifica_CNPJ(Formatacao.So_Numeros(TaxIdBox.Text, False)) Then
						MsgBox(StringResources.GetCachedString(1276954999), MsgBoxStyle.Exclamation, String.Empty)
						Foco(TaxIdBox, True, True)
						Exit Sub
					End If
				ElseIf TaxIdBox.Text <> String.Empty And PhysicalPersonRadio.Checked Then
					If Not Validacoes.Verifica_CPF(Formatacao.So_Numeros(TaxIdBox.Text, False)) Then
						MsgBox(StringResources.GetCachedString(1276954968), MsgBoxStyle.Exclamation, String.Empty)
						Foco(TaxIdBox, True, True)
						Exit Sub
					End If
				End If

				If StateRegistrationBox.Text <> String.Empty And LegalPersonRadio.Checked Then
					' This check uses the UF of the current address in mEnd. A failed check only
					' shows a message; the save goes on.
					If Not Validacoes.Verifica_InscEst(Formatacao.So_Numeros(StateRegistrationBox.Text, False), mEnd.UF) Then
						MsgBox(StringResources.GetCachedString(1276958407), MsgBoxStyle.Exclamation, String.Empty)
					End If
				End If

				If Not Validacoes.Verifica_Email(EmailPrimary.Text, String.Empty) Then
					MsgBox(StringResources.GetCachedString(1276171006), MsgBoxStyle.Exclamation, String.Empty)
					Foco(EmailPrimary, True, True)
					Exit Sub
				End If

				If Not Validacoes.Verifica_Email(EmailAlternativo.Text, String.Empty) Then
					MsgBox(StringResources.GetCachedString(1276170790), MsgBoxStyle.Exclamation, String.Empty)
					Foco(EmailAlternativo, True, True)
					Exit Sub
				End If

				' Both duplicate checks are called with False, so each one only returns its text.
				' The two results are joined and shown once as information, and the save still
				' continues.
				sMsg = CheckDuplicateTaxId(False)
				sMsg = sMsg & CheckDuplicateName(False)
				If sMsg <> String.Empty Then
					MsgBox(StringResources.GetCachedString(1276170761) & sMsg, MsgBoxStyle.Information, String.Empty)
				End If

				Me.Enabled = False

				' A gray flag means the code was handed out as new. If a row with that code now
				' exists, a fresh code is taken instead. LockButton is checked around the call so
				' CodeBox_TextChanged does not reload and wipe the fields being saved.
				If StatusFlag.IsGray And AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685597), StringResources.GetCachedString(1276644309) & Val(CodeBox.Text), True, StringResources.GetCachedString(1276682617)) Then
					LockButton.Checked = True
					NewButton_Click(NewButton, New System.EventArgs())
					LockButton.Checked = False
				End If

				' Column names and values are matched by position, 20 of each, in the same pairing
				' that CodeBox_TextChanged reads back. The person type is stored as 1 for physical
				' and 0 for legal.
				bOk = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276685597), _
					New String() {StringResources.GetCachedString(1276950367), StringResources.GetCachedString(1277136081), StringResources.GetCachedString(1277136093), StringResources.GetCachedString(1276682126), StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276679439), StringResources.GetCachedString(1276679450), StringResources.GetCachedString(1276679521), StringResources.GetCachedString(1276679533), StringResources.GetCachedString(1276681375), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276684804), StringResources.GetCachedString(1276681437), StringResources.GetCachedString(1276682164), StringResources.GetCachedString(1276170781), StringResources.GetCachedString(1276170869), StringResources.GetCachedString(1276170834), StringResources.GetCachedString(1276171172), StringResources.GetCachedString(1276870935)}, _
					New Object() {InactiveCheck.Checked, IdNumberText.Text, StateText.Text, If(PhysicalPersonRadio.Checked, 1, 0), Val(CodeBox.Text), FullNameText.Text, TaxIdBox.Text, StateRegistrationBox.Text, PrimaryPhone.Text, CellPhone.Text, EmailPrimary.Text, Observations.Text, ReferenceText.Text, Website.Text, SecondaryPhone.Text, PhysicalPersonCheck.Checked, ProducerCheck.Checked, PublicBodyCheck.Checked, LegalPersonCheck.Checked, EmailAlternativo.Text}, _
					StringResources.GetCachedString(1276644309) & Val(CodeBox.Text), True, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)

				If bOk Then
					' The address is saved only after the row write succeeds, under the same
					' integer code.
					AppSession.Session.FieldValues.AddressService.SaveEndereco(EnderecoService.TipoEntidade.Cliente, CInt(Val(CodeBox.Text)), mEnd, EnderecoService.TipoRegistro.Principal)
					If AppSession.ActiveHandle IsNot Nothing Then
						AppSession.ActiveHandle.UpdateRecord(CInt(Val(CodeBox.Text)), False)
					End If
				End If
				Me.Enabled = True
				' Success turns the flag on. On failure a new (gray) record stays gray; otherwise
				' the flag goes off.
				StatusFlag.Signal(If(bOk, NORRARA.Visual.InfoFlag.Flags.Ligado, If(StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Cinza, NORRARA.Visual.InfoFlag.Flags.Desligado)))
			End If
		End If
	End Sub

	Private Sub FirstButton_Click(sender As Object, e As System.EventArgs) Handles FirstButton.Click
		MoveRecord(TiposMov.Primeiro)
	End Sub

	Private Sub PreviousButton_Click(sender As Object, e As System.EventArgs) Handles PreviousButton.Click
		MoveRecord(TiposMov.Anterior)
	End Sub

	Private Sub NextButton_Click(sender As Object, e As System.EventArgs) Handles NextButton.Click
		MoveRecord(TiposMov.Proximo)
	End Sub

	Private Sub LastButton_Click(sender As Object, e As System.EventArgs) Handles LastButton.Click
		MoveRecord(TiposMov.Ultimo)
	End Sub

	Private Sub MoveRecord(ByVal pTipo As TiposMov)
		' CodeBox is handed over as the target control. Whatever code the move leaves in it is
		' then loaded through CodeBox_TextChanged.
		AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276685597), StringResources.GetCachedString(1276644309) & Val(CodeBox.Text), StringResources.GetCachedString(1276644844), CodeBox, pTipo, String.Empty, False, String.Empty)
	End Sub

	Private Sub NewButton_Click(sender As Object, e As System.EventArgs) Handles NewButton.Click
		' Writing the new code into CodeBox fires CodeBox_TextChanged. That normally finds no row,
		' clears the fields, and then the flag is set gray to mark an unsaved record.
		CodeBox.Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276685597), StringResources.GetCachedString(1276644844), String.Empty, False, True, False, String.Empty, String.Empty)
		Foco(CodeBox, True, True)
		StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Cinza)
	End Sub

	Private Sub SearchButton_Click(sender As Object, e As System.EventArgs) Handles SearchButton.Click
		FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645901), CodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.Default, String.Empty)
	End Sub

	Private Sub CustomerForm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
		Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
		AppHost.AppSession.MainWindow.UpdateWindowList(Text, Me.Name, False)
		Initialize(False)
	End Sub

	Private Sub CustomerForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
		AppHost.AppSession.MainWindow.UpdateWindowList(Text, Me.Name, False)
		' The form disposes itself once closed, so each opening needs a new instance.
		MyBase.Dispose()
	End Sub

	Public Sub Initialize(Optional pbLigaRecursos As Boolean = False)
		' Setup runs only the first time, unless pbLigaRecursos is True. It ends by taking a new
		' code, so the form opens on a blank, gray record.
		If pbLigaRecursos OrElse Not bInicializado Then
			StatusFlag.Start(New System.Windows.Forms.Control() {CodeBox})

			CodeBox.Configura(NORRARA.Visual.TiposDados.Inteiro, SearchButton, Nothing, 0, False)

			TaxIdBox.Configura(NORRARA.Visual.TiposDados.Inteiro, Nothing, Nothing, 0, False)

			StateRegistrationBox.Configura(NORRARA.Visual.TiposDados.Numerico3, Nothing, Nothing, 0, False)

			NewButton_Click(Nothing, Nothing)

			bInicializado = True
		End If
	End Sub

	Private Sub CodeBox_TextChanged(sender As Object, e As System.EventArgs) Handles CodeBox.TextChanged
		Dim oReG As Recordset = Nothing

		' While LockButton is checked, code changes do not reload anything, which keeps what is on
		' screen. SaveButton_Click relies on this when it swaps in a fresh code.
		If Not LockButton.Checked Then
			StatusFlag.Disabled = True
			' The integer code is added to the end of the query text. A result greater than 0
			' means a row was found; otherwise every field is reset to defaults.
			If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276171195) & Val(CodeBox.Text), oReG, String.Empty, True, String.Empty, False) > 0 Then
				PhysicalPersonRadio.Checked = (Val(oReG.Value(StringResources.GetCachedString(1276682126))) = 1)
				FullNameText.Text = oReG.Value(StringResources.GetCachedString(1276645214))
				TaxIdBox.Text = oReG.Value(StringResources.GetCachedString(1276679439))
				StateRegistrationBox.Text = oReG.Value(StringResources.GetCachedString(1276679450))
				PrimaryPhone.Text = oReG.Value(StringResources.GetCachedString(1276679521))
				SecondaryPhone.Text = oReG.Value(StringResources.GetCachedString(1276682164))
				CellPhone.Text = oReG.Value(StringResources.GetCachedString(1276679533))
				EmailPrimary.Text = oReG.Value(StringResources.GetCachedString(1276681375))
				EmailAlternativo.Text = oReG.Value(StringResources.GetCachedString(1276870935))
				' The address comes from the address service under the same code, not from the
				' customer row.
				mEnd = AppSession.Session.FieldValues.AddressService.LoadEndereco(EnderecoService.TipoEntidade.Cliente, CInt(Val(CodeBox.Text)), EnderecoService.TipoRegistro.Principal)
				AddressText.Text = Enderecos.MontaEnderecoTelas(mEnd, String.Empty, String.Empty, False)
				Observations.Text = oReG.Value(StringResources.GetCachedString(1276644303))
				ReferenceText.Text = oReG.Value(StringResources.GetCachedString(1276684804))
				Website.Text = oReG.Value(StringResources.GetCachedString(1276681437))
				IdNumberText.Text = oReG.Value(StringResources.GetCachedString(1277136081))
				StateText.Text = oReG.Value(StringResources.GetCachedString(1277136093))
				' Flags are stored as numbers, and any non-zero value counts as checked.
				InactiveCheck.Checked = Val(oReG.Value(StringResources.GetCachedString(1276950367))) <> 0
				PhysicalPersonCheck.Checked = Val(oReG.Value(StringResources.GetCachedString(1276170781))) <> 0
				ProducerCheck.Checked = Val(oReG.Value(StringResources.GetCachedString(1276170869))) <> 0
				LegalPersonCheck.Checked = Val(oReG.Value(StringResources.GetCachedString(1276171172))) <> 0
				PublicBodyCheck.Checked = Val(oReG.Value(StringResources.GetCachedString(1276170834))) <> 0
				StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Ligado)
			Else
				' Defaults for an unknown code: physical person, empty texts, a cleared address,
				' and the physical-person category checked.
				PhysicalPersonRadio.Checked = True
				FullNameText.Text = ""
				TaxIdBox.Text = ""
				StateRegistrationBox.Text = ""
				PrimaryPhone.Text = ""
				CellPhone.Text = ""
				SecondaryPhone.Text = ""
				EmailPrimary.Text = ""
				EmailAlternativo.Text = ""
				mEnd = Enderecos.LimpaEndereco()
				AddressText.Text = Enderecos.MontaEnderecoTelas(mEnd, String.Empty, String.Empty, False)
				Observations.Text = ""
				ReferenceText.Text = ""
				Website.Text = ""
				IdNumberText.Text = ""
				StateText.Text = ""
				InactiveCheck.Checked = False
				PhysicalPersonCheck.Checked = True
				ProducerCheck.Checked = False
				LegalPersonCheck.Checked = False
				PublicBodyCheck.Checked = False
				StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Desligado)
			End If
			LegalPersonRadio.Checked = Not PhysicalPersonRadio.Checked
			oReG = Nothing
			' Disabled is held True only while fields are filled, and is released here on both the
			' found and the empty path.
			StatusFlag.Disabled = False
		End If
	End Sub

	''' <summary>
	''' The address editor is filled from mEnd and shown modally. Only when it is confirmed are its
	''' values copied back and the display text rebuilt. The editor reference is cleared afterwards
	''' in every case, so the next use needs a new one.
	''' </summary>
	Public Sub OpenAddressDialog(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles AddressLink.LinkClicked
		AppHost.AppSession.AddressEditor.Initialize(False)
		AppHost.AppSession.AddressEditor.LoadAddress(mEnd.Rua, mEnd.Numero, mEnd.Complemento, mEnd.Bairro, mEnd.Cidade, mEnd.CEP, mEnd.UF, mEnd.Pais, mEnd.Obs, mEnd.CodigoIBGE, StringResources.GetCachedString(1276939663))
		AppHost.AppSession.AddressEditor.ShowDialog(Me)
		If AppHost.AppSession.AddressEditor.Confirmed Then
			mEnd.Rua = AppHost.AppSession.AddressEditor.Street
			mEnd.Numero = AppHost.AppSession.AddressEditor.Number
			mEnd.Complemento = AppHost.AppSession.AddressEditor.Complement
			mEnd.Bairro = AppHost.AppSession.AddressEditor.District
			mEnd.Cidade = AppHost.AppSession.AddressEditor.City
			mEnd.CEP = AppHost.AppSession.AddressEditor.ZipCode
			mEnd.UF = AppHost.AppSession.AddressEditor.State
			mEnd.Pais = AppHost.AppSession.AddressEditor.Country
			mEnd.Obs = AppHost.AppSession.AddressEditor.Notes
			AddressText.Text = Enderecos.MontaEnderecoTelas(mEnd, String.Empty, String.Empty, False)
			mEnd.CodigoIBGE = AppHost.AppSession.AddressEditor.IbgeCode
		End If
		AppHost.AppSession.AddressEditor = Nothing
	End Sub

	Public Sub SendEmail(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles EmailLink.LinkClicked
		ExecutarCMD(StringResources.GetCachedString(1276957884) & EmailPrimary.Text, String.Empty, False, True)
	End Sub

	Private Sub UpdatePersonTypeLabels()
		' Any radio that is not legal, including physical, gets the second label set.
		' CheckDuplicateTaxId later builds its message from TaxIdLabel's current text.
		If LegalPersonRadio.Checked Then
			FullNameLabel.Text = StringResources.GetCachedString(1276957838)
			TaxIdLabel.Text = StringResources.GetCachedString(1276955079)
			StateRegistrationLabel.Text = StringResources.GetCachedString(1276955037)
		Else
			FullNameLabel.Text = StringResources.GetCachedString(1276645214)
			TaxIdLabel.Text = StringResources.GetCachedString(1277100227)
			StateRegistrationLabel.Text = StringResources.GetCachedString(1277100256)
		End If
	End Sub

	Public Sub OpenWebsite(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles WebsiteLink.LinkClicked
		If Trim(Website.Text) <> String.Empty Then
			' InStr returns 0 when the prefix is missing, and CompareMethod.Text makes the search
			' case-insensitive. The prefix is then added to the box itself, so it stays after
			' saving.
			If InStr(1, Website.Text, StringResources.GetCachedString(1276957874), CompareMethod.Text) <= 0 Then
				Website.Text = StringResources.GetCachedString(1276957874) & Website.Text
			End If
			ExecutarCMD(Website.Text, String.Empty, False, True)
		End If
	End Sub

	''' <summary>
	''' Returns a message listing other customers with the same tax id, or an empty string when
	''' there is no tax id or no match. With pbMostraMsg True it also shows that message.
	''' </summary>
	Private Function CheckDuplicateTaxId(ByRef pbMostraMsg As Boolean) As String
		Dim sResult As String
		Dim sLista As String
		Dim sMsg As String
		Dim oReG As Recordset = Nothing

		sLista = String.Empty
		If Trim(TaxIdBox.Text) = String.Empty Then
			sResult = String.Empty
		Else
			' Single quotes are doubled before the tax id is put into the query text, for example
			' O'1 becomes O''1. The current code is added after it.
			If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276171232) & Replace(TaxIdBox.Text, "'", "''") & StringResources.GetCachedString(1276171222) & Val(CodeBox.Text), oReG, String.Empty, True, String.Empty, False) > 0 Then
				Do While Not oReG.EOF
					' Each matching row adds one entry to the list: its code, then its name.
					sLista = sLista & StringResources.GetCachedString(1276171051) & oReG.Value(StringResources.GetCachedString(1276644844)) & StringResources.GetCachedString(1276645201) & oReG.Value(StringResources.GetCachedString(1276645214))
					oReG.MoveNext()
				Loop
			End If
			' Several text fragments are removed from the tax-id label to get a bare field name
			' for the message. The same fragment is removed twice, before and after another one.
			sMsg = Replace(TaxIdLabel.Text, StringResources.GetCachedString(1276171062), String.Empty)
			sMsg = Replace(sMsg, StringResources.GetCachedString(1276644207), String.Empty)
			sMsg = Replace(sMsg, StringResources.GetCachedString(1276171062), String.Empty)
			sMsg = Replace(sMsg, StringResources.GetCachedString(1276171070), String.Empty)
			sMsg = StringResources.GetCachedString(1276171014) & sMsg & StringResources.GetCachedString(1276171025) & sLista
			If sLista <> String.Empty Then
				If pbMostraMsg Then
					MsgBox(sMsg, MsgBoxStyle.Exclamation, String.Empty)
				End If
				sResult = sMsg
			Else
				sResult = String.Empty
			End If
		End If
		Return sResult
	End Function

	''' <summary>
	''' Works like CheckDuplicateTaxId, but matches on the full name. It puts a separator in front
	''' of the result, so it can be appended straight after the tax-id message.
	''' </summary>
	Private Function CheckDuplicateName(ByRef pbMostraMsg As Boolean) As String
		Dim sResult As String
		Dim sLista As String
		Dim sMsg As String
		Dim oReG As Recordset = Nothing

		sLista = String.Empty
		If Trim(FullNameText.Text) = String.Empty Then
			sResult = String.Empty
		Else
			' As with the tax id, quotes in the name are doubled, so a name like O'Neil becomes
			' O''Neil inside the query.
			If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276171088) & Replace(FullNameText.Text, "'", "''") & StringResources.GetCachedString(1276171222) & Val(CodeBox.Text), oReG, String.Empty, True, String.Empty, False) > 0 Then
				Do While Not oReG.EOF
					sLista = sLista & StringResources.GetCachedString(1276171051) & oReG.Value(StringResources.GetCachedString(1276644844)) & StringResources.GetCachedString(1276645201) & oReG.Value(StringResources.GetCachedString(1276645214))
					oReG.MoveNext()
				Loop
			End If
			sMsg = StringResources.GetCachedString(1276170374) & sLista
			If sLista <> String.Empty Then
				If pbMostraMsg Then
					MsgBox(sMsg, MsgBoxStyle.Exclamation, String.Empty)
				End If
				sResult = StringResources.GetCachedString(1276644990) & sMsg
			Else
				sResult = String.Empty
			End If
		End If
		Return sResult
	End Function

	Private Sub AddressText_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles AddressText.KeyDown
		' F2 in the address box opens the same dialog as the address link.
		If e.KeyCode = Keys.F2 Then
			OpenAddressDialog(AddressLink, Nothing)
		End If
	End Sub

	Public Sub SendAlternateEmail(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles AlternateEmailLink.LinkClicked
		' Like SendEmail, but uses the alternate address. Nothing here checks for empty text
		' before the command runs.
		ExecutarCMD(StringResources.GetCachedString(1276957884) & EmailAlternativo.Text, String.Empty, False, True)
	End Sub

	Private Sub PhysicalPersonRadio_CheckedChanged(sender As Object, e As System.EventArgs) Handles PhysicalPersonRadio.CheckedChanged
		' The two radios each fire a CheckedChanged when the selection flips. Both handlers run
		' the same label update, so the result stays the same whichever one fires last.
		UpdatePersonTypeLabels()
	End Sub

	Private Sub LegalPersonRadio_CheckedChanged(sender As Object, e As System.EventArgs) Handles LegalPersonRadio.CheckedChanged
		UpdatePersonTypeLabels()
	End Sub
End Class
