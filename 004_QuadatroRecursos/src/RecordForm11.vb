' Maintains one record of a main table through a Windows form. The record consists of text fields,
' a grid of linked codes and a checked list of linked items. Typing or receiving a code in CodeBox
' runs CodeBox_TextChanged, which either loads the matching record or clears the form;
' LockCheckBox.Checked suppresses that reload. Save and delete first pass
' AccessControl.CheckAccess. Save then writes the main row and rebuilds the two child link tables
' from the grid and the checked list, while delete removes the main row and then its child rows.
' StatusFlag is signalled after each step to show whether the record is new, changed or stored.
Partial Public NotInheritable Class RecordForm11

#Region " Funções Ações "

	''' <summary>
	''' Exclui o registro.
	''' </summary>
	Private Sub DeleteButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DeleteButton.Click
		Dim deleted As Boolean

		' The whole delete runs only when CheckAccess grants the delete mode for this form;
		' otherwise nothing happens and no status is signalled.
		If AccessControl.CheckAccess(StringResources.GetCachedString(1276645544), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, String.Empty, False) Then
			Me.Enabled = False
			' The main row is deleted first, by a filter built from the key clause and Val of the
			' code, so a code of "12abc" targets 12. The child tables are touched only if this
			' call reports success.
			deleted = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276684943), StringResources.GetCachedString(1276644309) & Val(CodeBox.Text), True, True, False, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
			If deleted Then
				' These two deletes remove the grid links and the checked-item links of the same
				' code, so no child rows survive their parent. Their results are not checked.
				AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276684838), StringResources.GetCachedString(1276630226) & Val(CodeBox.Text), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
				AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276685236), StringResources.GetCachedString(1277005198) & Val(CodeBox.Text) & StringResources.GetCachedString(1276630237), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
				If AppSession.ActiveHandle IsNot Nothing Then AppSession.ActiveHandle.RefreshList()
			End If
			Me.Enabled = True
			' A successful delete leaves the form showing data that no longer exists, so it is
			' flagged as changed. A failed one falls back to new or stored, depending on
			' StatusFlag.IsGray.
			StatusFlag.Signal(If(deleted, NORRARA.Visual.InfoFlag.Flags.Alterado, If(StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Novo, NORRARA.Visual.InfoFlag.Flags.Gravado)))
		End If
	End Sub

	''' <summary>
	''' Gravar registro
	''' </summary>
	Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveButton.Click
		Dim tables() As String
		Dim index As Integer
		Dim email As String
		Dim fields As Object
		Dim saved As Boolean
		Dim conflicts As String

		' Saving checks the edit mode against the same two keys used by delete.
		If AccessControl.CheckAccess(StringResources.GetCachedString(1276645544), StringResources.GetCachedString(1276644140), DialogMode.Edit, True, String.Empty, False) Then
			tables = New String() {StringResources.GetCachedString(1276819967), StringResources.GetCachedString(1276954986)}
			fields = New TextBox() {CodeBox, AddressBox}

			' The code and address boxes are checked as required against the two table keys. The
			' code must also be positive (Val("0") or Val("x") both give 0). Grid column 0 must
			' hold no repeated value. Any failure exits before the database is touched.
			If FormStateHelpers.ValidateRequiredFields(tables, fields, True) Then

				If Val(CodeBox.Text) <= 0 Then NORRARA.Geral.MsgBox("Código inválido.", MsgBoxStyle.Exclamation, String.Empty) : NORRARA.Visual.Forms.Foco(CodeBox, True, True) : Exit Sub

				If Not LinesGrid.HasDuplicate(New Integer() {0}, String.Empty, Nothing) Then

					email = PrimaryEmailBox.Text
					' Each e-mail box is validated separately. The first failure shows a message,
					' puts focus on that box and exits.
					If Not NORRARA.Validacoes.Verifica_Email(email, String.Empty) Then NORRARA.Geral.MsgBox("É inválido.", MsgBoxStyle.Exclamation, String.Empty) : NORRARA.Visual.Forms.Foco(PrimaryEmailBox, True, True) : Exit Sub

					email = SecondaryEmailBox.Text
					If Not NORRARA.Validacoes.Verifica_Email(email, String.Empty) Then NORRARA.Geral.MsgBox("É inválido.", MsgBoxStyle.Exclamation, String.Empty) : NORRARA.Visual.Forms.Foco(SecondaryEmailBox, True, True) : Exit Sub

					' Every code in grid column 0 is looked up in another table. The first row
					' whose code is not found stops the save, switches to tab 2 and selects that
					' row's first cell. The message number is index + 1, so row 0 is reported as
					' 1.
					For index = 0 To LinesGrid.Rows - 1
						If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(LinesGrid.TextMatrix(index, 0)), True, StringResources.GetCachedString(1276682617)) Then
							NORRARA.Geral.MsgBox("Palavra bloqueada (" & CStr(index + 1) & "), já existe num contrato.", MsgBoxStyle.Exclamation, String.Empty)
							MainTabs.SelectedIndex = 2
							LinesGrid.Row = index
							LinesGrid.Col = 0
							Exit Sub
						End If
					Next

					' Duplicate addresses are only reported. The save continues whatever
					' FindDuplicateAddresses returns.
					conflicts = FindDuplicateAddresses(False)
					If conflicts <> String.Empty Then NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276170761) & conflicts, MsgBoxStyle.Information, String.Empty)

					' The form stays disabled from here until after the final status signal, so
					' the user cannot edit during the writes.
					Me.Enabled = False

					' If the form is marked new but the code already exists, LockCheckBox is set
					' so that assigning a fresh code in NewButton_Click does not run
					' CodeBox_TextChanged and wipe the fields. The entered data is then saved
					' under the new code instead of over the existing row.
					If StatusFlag.IsGray And AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276684943), StringResources.GetCachedString(1276644309) & Val(CodeBox.Text), True, StringResources.GetCachedString(1276682617)) Then
						LockCheckBox.Checked = True
						NewButton_Click(NewButton, New EventArgs())
						LockCheckBox.Checked = False
					End If

					' The twelve field names and the twelve values are matched by position, so
					' both arrays must stay in the same order. The code is stored as
					' CStr(Val(...)) and the date as CStr of the picker value.
					saved = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276684943), _
						New String() {StringResources.GetCachedString(1276648922), StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276836372), StringResources.GetCachedString(1276861684), StringResources.GetCachedString(1276630449), StringResources.GetCachedString(1276630461), StringResources.GetCachedString(1276679521), StringResources.GetCachedString(1276679533), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276682164), StringResources.GetCachedString(1276839281)}, _
						New String() {NameBox.Text, CStr(Val(CodeBox.Text)), AddressBox.Text, DistrictBox.Text, CityBox.Text, PrimaryEmailBox.Text, SecondaryEmailBox.Text, PhoneBox.Text, MobileBox.Text, NotesBox.Text, FaxBox.Text, CStr(DatePicker.Value)}, _
						StringResources.GetCachedString(1276644309) & Val(CodeBox.Text), True, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)

					If saved Then

						' The grid links are replaced, not merged. All rows for this code are
						' deleted, then one row is inserted for each grid line. Removing a grid
						' line therefore removes its link on the next save.
						AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276684838), StringResources.GetCachedString(1276630226) & Val(CodeBox.Text), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)

						For index = 0 To LinesGrid.Rows - 1
							AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276684838), _
								New String() {StringResources.GetCachedString(1276684804), StringResources.GetCachedString(1276685264)}, _
								New Double() {Val(CodeBox.Text), Val(LinesGrid.TextMatrix(index, 0))}, _
								StringResources.GetCachedString(1276630226) & Val(CodeBox.Text) & StringResources.GetCachedString(1277052218) & Val(LinesGrid.TextMatrix(index, 0)), _
								False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), False, False, False, String.Empty, String.Empty)
						Next

						' The item links are rebuilt the same way. Only checked list entries are
						' reinserted, and Val of the entry text takes its leading number as the
						' item code.
						AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276685236), StringResources.GetCachedString(1277005198) & Val(CodeBox.Text) & StringResources.GetCachedString(1276630237), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)

						For index = 0 To ItemsList.Items.Count - 1
							If ItemsList.GetItemChecked(index) Then
								AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276685236), _
									New String() {StringResources.GetCachedString(1276685207), StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276630409)}, _
									New Object() {Val(ItemsList.Items(index)), Val(CodeBox.Text), StringResources.GetCachedString(1276651315)}, _
									StringResources.GetCachedString(1276445844) & Val(ItemsList.Items(index)) & StringResources.GetCachedString(1277052218) & Val(CodeBox.Text) & StringResources.GetCachedString(1276630237), _
									False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)
							End If
						Next
						' After a successful save the owning list, if there is one, is asked to
						' locate the saved code.
						If AppSession.ActiveHandle IsNot Nothing Then AppSession.ActiveHandle.LocateRecord(CInt(Val(CodeBox.Text)), False)
					End If

					Me.Enabled = True
					' The status becomes stored on success. On failure it becomes new or changed,
					' depending on IsGray.
					StatusFlag.Signal(If(saved, NORRARA.Visual.InfoFlag.Flags.Gravado, If(StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Novo, NORRARA.Visual.InfoFlag.Flags.Alterado)))
				End If
			End If
		End If
	End Sub

	Private Sub FirstButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FirstButton.Click
		MoveRecord(NORRARA.Dados.TiposMov.Primeiro)
	End Sub

	Private Sub PreviousButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PreviousButton.Click
		MoveRecord(NORRARA.Dados.TiposMov.Anterior)
	End Sub

	Private Sub NextButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NextButton.Click
		MoveRecord(NORRARA.Dados.TiposMov.Proximo)
	End Sub

	Private Sub LastButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LastButton.Click
		MoveRecord(NORRARA.Dados.TiposMov.Ultimo)
	End Sub

	''' <summary>
	''' All four navigation buttons share this call. It passes the table, the current code filter,
	''' the key field and CodeBox itself as the target. If the call changes CodeBox.Text,
	''' CodeBox_TextChanged reloads the form for the new record.
	''' </summary>
	Private Sub MoveRecord(ByVal movement As NORRARA.Dados.TiposMov)
		AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276684943), StringResources.GetCachedString(1276644309) & Val(CodeBox.Text), StringResources.GetCachedString(1276644844), CodeBox, movement, String.Empty, False, String.Empty)
	End Sub

	''' <summary>
	''' Iniciar novo registro
	''' </summary>
	Private Sub NewButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NewButton.Click
		' Assigning the new code raises CodeBox_TextChanged unless LockCheckBox is checked. That
		' handler loads or clears the fields and signals changed or stored. The Novo signal below
		' runs afterwards and so sets the final status.
		CodeBox.Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276684943), StringResources.GetCachedString(1276644844), String.Empty, False, True, False, String.Empty, String.Empty)
		NORRARA.Visual.Forms.Foco(CodeBox, True, True)
		StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Novo)
	End Sub

	''' <summary>
	''' Mostra a Pesquisa rápida
	''' </summary>
	Private Sub SearchButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SearchButton.Click
		' The lookup dialog is bound to CodeBox, so a chosen result reaches the form through the
		' same text-change path.
		FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645544), CodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
	End Sub

	Private Sub MenuButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuButton.Click
		' The popup holds a single entry. The returned key is compared with that entry's key, and
		' only a match shows the duplicate-address report.
		Dim menu As New NORRARA.Visual.PopUpMenu() With {.Title = StringResources.GetCachedString(1276629970)}
		Dim choice As String

		menu.AddMenu(StringResources.GetCachedString(1276629797), StringResources.GetCachedString(1276629769), False, False, True, True, Nothing)
		choice = menu.ShowPopupMenu(MenuButton)
		If choice = StringResources.GetCachedString(1276629769) Then ShowDuplicateAddresses()
	End Sub

	Public Sub OnPrimaryEmailLinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles PrimaryEmailLink.LinkClicked
		' Both e-mail links run a command made of a fixed prefix followed by the current box text.
		NORRARA.Geral.ExecutarCMD(StringResources.GetCachedString(1276957884) & PrimaryEmailBox.Text, String.Empty, False, True)
	End Sub

	Public Sub OnSecondaryEmailLinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles SecondaryEmailLink.LinkClicked
		NORRARA.Geral.ExecutarCMD(StringResources.GetCachedString(1276957884) & SecondaryEmailBox.Text, String.Empty, False, True)
	End Sub

#End Region

#Region " Funções pré-definições "

	Private Sub RecordForm11_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
		Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
		' The main window's window list is updated on load and again on close, with the same title
		' and name.
		My.Forms.MainForm.UpdateWindowList(Text, Me.Name, False)
		Initialize(False)
	End Sub

	Private Sub RecordForm11_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
		My.Forms.MainForm.UpdateWindowList(Text, Me.Name, False)
		MyBase.Dispose()
	End Sub

	''' <summary>
	''' Initialize runs once per form instance, because the Static flag keeps its value between
	''' calls. Passing force = True repeats the setup, which re-adds the grid columns and menu and
	''' reloads the item list.
	''' </summary>
	Public Sub Initialize(Optional ByVal force As Boolean = False)
		Static initialized As Boolean

		If force OrElse Not initialized Then
			StatusFlag.Start(New Control() {CodeBox})
			Dim records As NORRARA.Dados.Recordset = Nothing

			LinesGrid.AllowMenus = True
			' The grid's context menu key is the same string that LinesGrid_MenuClick compares
			' against.
			LinesGrid.AddMenu(StringResources.GetCachedString(1276630431), StringResources.GetCachedString(1276646232), String.Empty)
			LinesGrid.SetCol(StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276858993), NORRARA.Visual.TiposDados.Ponto, False, 0, True, Nothing, False)
			LinesGrid.SetCol(StringResources.GetCachedString(1276186288), String.Empty, NORRARA.Visual.TiposDados.Texto, True, 0, False, Nothing, False)
			LinesGrid.SetCol(StringResources.GetCachedString(1276903984), String.Empty, NORRARA.Visual.TiposDados.Texto, True, 0, False, Nothing, False)
			LinesGrid.SetCol(StringResources.GetCachedString(1276945922), String.Empty, NORRARA.Visual.TiposDados.Texto, True, 0, False, Nothing, False)
			LinesGrid.AllowInsertRemoveRows = True

			ItemsList.Items.Clear()
			' The checked list is refilled from a query. Each entry starts with Val of the code
			' field, followed by a separator and a second field. Other methods rely on that
			' leading number when they call Val on an entry.
			If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276630523), records, String.Empty, True, String.Empty, False) > 0 Then
				Do While Not records.EOF
					ItemsList.Items.Add(Val(records.Value(StringResources.GetCachedString(1276644844))) & StringResources.GetCachedString(1276641789) & records.Value(StringResources.GetCachedString(1276650351)))
					records.MoveNext()
				Loop
			End If
			records = Nothing

			CodeBox.Configura(NORRARA.Visual.TiposDados.Ponto, SearchButton, Nothing, 0, False)
			FormStateHelpers.RestoreSelectedTab(MainTabs)
			' Starting a new record last means the form opens on a fresh code with its fields
			' cleared by CodeBox_TextChanged.
			NewButton_Click(Nothing, Nothing)
			initialized = True
		End If
	End Sub

	Private Sub LinesGrid_ButtonClick(ByVal row As Integer, ByVal col As Integer, ByRef cancel As Boolean) Handles LinesGrid.ButtonClick
		Dim item As NORRARA.Visual.ItemText

		' Only the button in column 1 is handled. A successful lookup writes the chosen text into
		' column 0, which raises LinesGrid_Change for that cell. Cancelling the lookup sets cancel
		' to True.
		If row >= 0 Then
			Select Case col
				Case 1
					item = New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)

					If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), item, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty) Then
						LinesGrid.TextMatrix(row, 0) = item.Text
					Else
						cancel = True
					End If
					item = Nothing
			End Select
		End If
	End Sub

	Private Sub LinesGrid_Change(ByVal row As Integer, ByVal col As Integer, ByVal changed As Boolean) Handles LinesGrid.Change
		If row >= 0 Then
			Select Case col
				Case 0
					Dim records As NORRARA.Dados.Recordset = Nothing
					Dim database As NORRARA.Dados.BaseDadosX
					Dim sql As String

					database = AppSession.GetDatabase()
					' Column 0 holds the linked code. CInt(Val(...)) turns a blank cell into 0
					' before it is appended to the query.
					sql = StringResources.GetCachedString(1276630334) & CInt(Val(LinesGrid.TextMatrix(row, 0)))

					' When the code is found, columns 2 to 4 are filled from the first returned
					' row. When it is not found, they are blanked so stale text from an earlier
					' code does not remain.
					If database.TBExecutaSql(sql, records, String.Empty, True, String.Empty, False) > 0 Then
						LinesGrid.TextMatrix(row, 2) = records.ValueStr(StringResources.GetCachedString(1276649654))
						LinesGrid.TextMatrix(row, 3) = records.ValueStr(StringResources.GetCachedString(1276893327))
						LinesGrid.TextMatrix(row, 4) = records.ValueStr(StringResources.GetCachedString(1276479000))
					Else
						LinesGrid.TextMatrix(row, 2) = String.Empty
						LinesGrid.TextMatrix(row, 3) = String.Empty
						LinesGrid.TextMatrix(row, 4) = String.Empty
					End If
					records = Nothing
			End Select
		End If
	End Sub

	Private Sub LinesGrid_MenuClick(ByVal row As Integer, ByVal col As Integer, ByVal menuKey As String) Handles LinesGrid.MenuClick
		If LCase(Trim(menuKey)) = StringResources.GetCachedString(1276646232) Then
			' The editor form is shown or activated even when row is negative, because AndAlso
			' tests the row only after the form call. The code from column 0 is copied only when a
			' row is selected.
			If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.None, DialogResult.None) AndAlso row >= 0 Then
				My.Forms.RecordEditorForm5.CodeTextBox.Text = LinesGrid.TextMatrix(row, 0)
			End If
		End If
	End Sub

	Private Sub ItemsList_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles ItemsList.DoubleClick
		If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm11, False, False, True, True, StringResources.GetCachedString(1276646251), DialogMode.None, DialogResult.None) Then
			' An entry whose leading number is 0, or that has no number, passes an empty code.
			' Otherwise Val of the entry text is passed.
			My.Forms.RecordEditForm11.CodeTextBox.Text = CStr(If(Val(ItemsList.Text) = 0, String.Empty, CObj(Val(ItemsList.Text))))
		End If
	End Sub

#End Region

	Private Sub CodeBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CodeBox.TextChanged
		Dim records As NORRARA.Dados.Recordset = Nothing
		Dim index As Integer
		Dim database As NORRARA.Dados.BaseDadosX

		' LockCheckBox.Checked turns this handler off completely. The save path sets it while it
		' assigns a new code.
		If Not LockCheckBox.Checked Then
			Me.Enabled = False
			' StatusFlag is disabled while the fields are rewritten and re-enabled at the end. The
			' explicit Signal calls inside set its final state.
			StatusFlag.Disabled = True

			' When the query for the code returns rows, each box is filled from the first row.
			' Each item's checkmark is then set by whether its link row with this code exists.
			If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276630389) & Val(CodeBox.Text), records, String.Empty, True, String.Empty, False) > 0 Then
				AddressBox.Text = CStr(records.Value(StringResources.GetCachedString(1276645214)))
				NameBox.Text = CStr(records.Value(StringResources.GetCachedString(1276648922)))
				DistrictBox.Text = CStr(records.Value(StringResources.GetCachedString(1276836372)))
				CityBox.Text = CStr(records.Value(StringResources.GetCachedString(1276861684)))
				PrimaryEmailBox.Text = CStr(records.Value(StringResources.GetCachedString(1276630449)))
				SecondaryEmailBox.Text = CStr(records.Value(StringResources.GetCachedString(1276630461)))
				PhoneBox.Text = CStr(records.Value(StringResources.GetCachedString(1276679521)))
				FaxBox.Text = CStr(records.Value(StringResources.GetCachedString(1276682164)))
				MobileBox.Text = CStr(records.Value(StringResources.GetCachedString(1276679533)))
				NotesBox.Text = CStr(records.Value(StringResources.GetCachedString(1276644303)))
				DatePicker.Value = records.ValueDate(StringResources.GetCachedString(1276839281))

				For index = 0 To ItemsList.Items.Count - 1
					If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685236), StringResources.GetCachedString(1276445844) & Val(ItemsList.Items(index)) & StringResources.GetCachedString(1277052218) & Val(CodeBox.Text) & StringResources.GetCachedString(1276630237), True, StringResources.GetCachedString(1276682617)) Then
						ItemsList.SetItemChecked(index, True)
					Else
						ItemsList.SetItemChecked(index, False)
					End If
				Next

				If ItemsList.Items.Count > 0 Then
					ItemsList.SelectedIndex = 0
				End If
				StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Gravado)
			Else
				AddressBox.Text = String.Empty
				NameBox.Text = String.Empty
				' With no matching record, every field and every checkmark is reset and the form
				' is flagged as changed.
				DatePicker.Value = #1/1/1753#
				DistrictBox.Text = String.Empty
				CityBox.Text = String.Empty
				PrimaryEmailBox.Text = String.Empty
				SecondaryEmailBox.Text = String.Empty
				PhoneBox.Text = String.Empty
				MobileBox.Text = String.Empty
				FaxBox.Text = String.Empty
				NotesBox.Text = String.Empty

				For index = 0 To ItemsList.Items.Count - 1
					ItemsList.SetItemChecked(index, False)
				Next
				StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Alterado)
			End If
			records = Nothing

			database = AppSession.GetDatabase()
			' The grid is refilled for the current code in both branches. The database object
			' passed to it is then stored back into the session.
			LinesGrid.AddSql(database, StringResources.GetCachedString(1276629679) & Val(CodeBox.Text), False, True, False)
			AppSession.SetDatabase(database)

			If LinesGrid.Rows > 0 Then
				LinesGrid.Row = 0
			End If

			Me.Enabled = True
			StatusFlag.Disabled = False
		End If
	End Sub

	Private Function FindDuplicateAddresses(ByRef showMessage As Boolean) As String
		Dim found As String = String.Empty
		Dim message As String = String.Empty
		Dim records As NORRARA.Dados.Recordset = Nothing

		' A blank or whitespace-only address returns an empty string without querying.
		If Trim(AddressBox.Text) = String.Empty Then
			Return String.Empty
		End If

		' Single quotes in the address are doubled so the text can sit inside a quoted SQL
		' literal. The current code is appended after another fixed fragment.
		If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276629590) & Replace(AddressBox.Text, "'", "''") & StringResources.GetCachedString(1276171222) & Val(CodeBox.Text), records, String.Empty, True, String.Empty, False) > 0 Then
			Do While Not records.EOF
				' Each returned row adds a fixed lead-in, its code, a separator and its address.
				' For example, two matching rows produce two such segments in query order.
				found = found & StringResources.GetCachedString(1276171051) & records.Value(StringResources.GetCachedString(1276644844)) & StringResources.GetCachedString(1276645201) & records.Value(StringResources.GetCachedString(1276645214))
				records.MoveNext()
			Loop
		End If

		message = StringResources.GetCachedString(1276629904) & found
		' The fixed header is returned only when something was found. Both callers pass False, so
		' the message box here is not shown on those paths.
		If found <> String.Empty Then
			If showMessage Then NORRARA.Geral.MsgBox(message, MsgBoxStyle.Exclamation, String.Empty)
			Return message
		Else
			Return String.Empty
		End If
	End Function

	Private Sub ShowDuplicateAddresses()
		Dim conflicts As String

		conflicts = FindDuplicateAddresses(False)
		If conflicts <> String.Empty Then
			NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276170761) & conflicts, MsgBoxStyle.Information, String.Empty)
		End If
	End Sub

	''' <summary>
	''' A code is appended as a new last row in column 0 only when the lookup table holds it. An
	''' unknown code adds nothing.
	''' </summary>
	Public Sub AddGridRow(ByVal code As Integer)
		If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & CStr(code), True, StringResources.GetCachedString(1276682617)) Then
			LinesGrid.AddRow()
			LinesGrid.TextMatrix(LinesGrid.Rows - 1, 0) = CStr(code)
		End If
	End Sub

End Class
