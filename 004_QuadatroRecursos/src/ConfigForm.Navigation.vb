' Provides the navigation, lookup, linking and record-loading logic of a form built on a shared
' database session. Load calls Initialize once, which sets up the selector, both grids and the
' search text boxes, then calls NewRecord to place a new code in NotesTimedTextBox. That box is
' the key used everywhere else: Movement hands it to the database movement call, LoadRecord reads
' the record for its value into the other fields and refills ItemsGrid, and several dialogs copy
' it onward. ResultsGrid rows are dispatched by ProcessGridRow to RunRowAction, which first calls
' ReadRowValues to collect references from the chosen row or the rows above it.
Imports StringResources

Partial Public NotInheritable Class ConfigForm
	Inherits System.Windows.Forms.Form

#Region "Butoes"

	''' <summary>
	''' The four navigation handlers differ only in the movement code, 0 to 3, that they pass to
	''' Movement as its movement-type argument.
	''' </summary>
	Private Sub OnFirstMovementClick(ByVal Sender As System.Object, ByVal e As System.EventArgs)
		Movement(0)
	End Sub

	Private Sub OnPreviousMovementClick(ByVal Sender As System.Object, ByVal e As System.EventArgs)
		Movement(1)
	End Sub

	Private Sub OnNextMovementClick(ByVal Sender As System.Object, ByVal e As System.EventArgs)
		Movement(2)
	End Sub

	Private Sub OnLastMovementClick(ByVal Sender As System.Object, ByVal e As System.EventArgs)
		Movement(3)
	End Sub

#End Region

	''' <summary>
	''' The signature matches an event handler, so Initialize can call it directly with Nothing. The
	''' database supplies a new code, which replaces the key box text before that box is focused.
	''' </summary>
	Public Sub NewRecord(ByVal Sender As System.Object, ByVal e As System.EventArgs)

		NotesTimedTextBox.Text = AppSession.GetDatabase().TBNovoCodigo(GetCachedString(1276928440), GetCachedString(1276647699), String.Empty, False, True, False, String.Empty, String.Empty)

		' Status codes used in this file: 2 after a new code here, 0 when LoadRecord finds a row
		' and 1 when it finds none.
		StatusFlag.Signal(2)
		NORRARA.Visual.Forms.Foco(NotesTimedTextBox, True, True)
	End Sub

	Private Sub OnLookupOneClick(ByVal Sender As System.Object, ByVal e As System.EventArgs)
		' Each lookup passes a different cached key and the text box that receives the choice; the
		' third one writes into NotesTimedTextBox, so choosing a value there changes the key that
		' Movement and LoadRecord use.
		FormStateHelpers.ShowLookupDialog(GetCachedString(1276645522), PhoneTextBox, String.Empty, String.Empty, 0, String.Empty)
	End Sub

	Private Sub OnLookupTwoClick(ByVal Sender As System.Object, ByVal e As System.EventArgs)
		FormStateHelpers.ShowLookupDialog(GetCachedString(1276646083), NameTextBox, String.Empty, String.Empty, 0, String.Empty)
	End Sub

	Private Sub OnLookupThreeClick(ByVal Sender As System.Object, ByVal e As System.EventArgs)
		FormStateHelpers.ShowLookupDialog(GetCachedString(1276646021), NotesTimedTextBox, String.Empty, String.Empty, 0, String.Empty)
	End Sub

#Region "Load"

	''' <summary>
	''' The icon and window-list entry are set before Initialize, which does its work only on the
	''' first call unless it is forced.
	''' </summary>
	Private Sub HandleLoad(ByVal Sender As Object, ByVal e As EventArgs) Handles MyBase.Load
		Me.Icon = ResourceLoader.LoadIcon(GetCachedString(1276819725), 0)
		My.Forms.MainForm.UpdateWindowList(Text, Name, False)
		Call Initialize()
	End Sub

	''' <summary>
	''' The window list gets the same arguments on close as on load, before the form is disposed.
	''' </summary>
	Private Sub HandleFormClosed(ByVal Sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		My.Forms.MainForm.UpdateWindowList(Text, Name, False)
		MyBase.Dispose()
	End Sub

#End Region

#Region "Procedimentos"

	''' <summary>
	''' ForcaInicializa reruns the whole setup even after the first run, and that includes
	''' NewRecord, which replaces the current key with a fresh code.
	''' </summary>
	Public Sub Initialize(Optional ByVal ForcaInicializa As Boolean = False)
		If Not _initialized OrElse ForcaInicializa Then
			StatusFlag.Start(New System.Windows.Forms.Control() {NotesTimedTextBox})

			PrintButton.PermiteImprimir(True)

			PrintPreviewButton.PermiteImprimir(True)

#Region "Inicializacao e Setup dos Botões de Menu"

			' Clearing the selector first keeps it at two items when the setup is forced to run
			' again.
			GetSelectorBox.Items.Clear()
			GetSelectorBox.Items.Add(GetCachedString(1275741986))
			GetSelectorBox.Items.Add(GetCachedString(1275742001))
			' Index 0 is also the value that LoadRecord falls back to when no record is found.
			GetSelectorBox.SelectedIndex = 0

#End Region

#Region "Set dos Grids"

			' ItemsGrid gets three menus and eight columns and allows rows to be inserted and
			' removed. ResultsGrid below gets five menus plus a separator and eleven columns, with
			' fixed rows. The second argument of each AddMenu is one of the cached keys that
			' RunRowAction compares with.
			ItemsGrid.AllowMenus = True
			ItemsGrid.AddMenu(GetCachedString(1277080472), GetCachedString(1276646325), String.Empty)
			ItemsGrid.AddMenu(GetCachedString(1275741956), GetCachedString(1276646727), String.Empty)
			ItemsGrid.AddMenu(GetCachedString(1275742063), GetCachedString(1276638642), String.Empty)
			ItemsGrid.SetCol(GetCachedString(1276847158), GetCachedString(1276834912), 3, False, 0, True, Nothing, False)
			ItemsGrid.SetCol(GetCachedString(1277130340), String.Empty, 0, True, 0, False, Nothing, False)
			ItemsGrid.SetCol(GetCachedString(1276843879), GetCachedString(1276844944), 0, True, 0, False, Nothing, False)
			ItemsGrid.SetCol(GetCachedString(1276847112), GetCachedString(1277018343) & ReportHelper.BuildPaddedUnitText(False, True), 2, False, 0, False, Nothing, False)
			ItemsGrid.SetCol(GetCachedString(1275741347), GetCachedString(1277018343) & ReportHelper.BuildPaddedUnitText(False, True), 2, True, 0, False, Nothing, False)
			ItemsGrid.SetCol(GetCachedString(1276821868), New String("@"c, 20) & GetCachedString(1276641638), 0, True, 0, False, Nothing, False)
			ItemsGrid.SetCol(GetCachedString(1276648922), New String("@"c, 40) & GetCachedString(1276641638), 0, False, 0, False, Nothing, False)
			ItemsGrid.SetCol(GetCachedString(1276672639), String.Empty, 0, True, 0, True, Nothing, False)
			ItemsGrid.AllowInsertRemoveRows = True

			ResultsGrid.AllowMenus = True
			ResultsGrid.AddMenu(GetCachedString(1277080472), GetCachedString(1276646325), String.Empty)
			ResultsGrid.AddMenu(GetCachedString(1275734097), GetCachedString(1276646775), String.Empty)
			ResultsGrid.AddMenu(GetCachedString(1275741956), GetCachedString(1276646727), String.Empty)
			ResultsGrid.AddMenu(GetCachedString(1275741366), GetCachedString(1276646129), String.Empty)
			ResultsGrid.AddMenuSep()
			ResultsGrid.AddMenu(GetCachedString(1275741336), GetCachedString(1275741420), String.Empty)
			ResultsGrid.SetCol(GetCachedString(1276613028), String.Empty, 0, True, 0, False, Nothing, False)
			ResultsGrid.SetCol(GetCachedString(1276778758), GetCachedString(1276834912), 3, True, 0, False, Nothing, False)
			ResultsGrid.SetCol(GetCachedString(1276819533), String.Empty, 0, True, 0, False, Nothing, False)
			ResultsGrid.SetCol(GetCachedString(1275741378), String.Empty, 0, True, 0, False, Nothing, False)
			ResultsGrid.SetCol(GetCachedString(1275741391), String.Empty, 0, True, 0, False, Nothing, False)
			ResultsGrid.SetCol(GetCachedString(1275741397), String.Empty, 0, True, 0, False, Nothing, False)
			ResultsGrid.SetCol(GetCachedString(1275741230), String.Empty, 0, True, 0, False, Nothing, False)
			ResultsGrid.SetCol(GetCachedString(1275741244), GetCachedString(1277018343) & ReportHelper.BuildPaddedUnitText(False, True), 2, True, 0, False, Nothing, False)
			ResultsGrid.SetCol(GetCachedString(1275741347), GetCachedString(1277018343) & ReportHelper.BuildPaddedUnitText(False, True), 2, True, 0, False, Nothing, False)
			ResultsGrid.SetCol(GetCachedString(1276843879), GetCachedString(1276844944), 0, True, 0, False, Nothing, False)
			ResultsGrid.SetCol(GetCachedString(1275741202), String.Empty, 0, True, 0, False, Nothing, False)
			ResultsGrid.AllowInsertRemoveRows = False

#End Region

			FormStateHelpers.RestoreSelectedTab(MainTabControl)

			' Each box gets its quick-search handler and, for four of them, a link handler. Only
			' NotesTimedTextBox and TimedTextBox also get AtivaTimer(500).
			NotesTimedTextBox.Configura(1, QuickSearchNotes, Nothing, 0, False)
			NotesTimedTextBox.AtivaTimer(500)
			TimedTextBox.Configura(1, QuickSearchDocument, GetSecondLink, 0, False)
			TimedTextBox.AtivaTimer(500)
			PeriodTextBox.Configura(1, QuickSearchCode, Nothing, 0, False)
			CodeTextBox.Configura(1, QuickSearchName, GetFourthLink, 0, False)
			PhoneTextBox.Configura(1, QuickSearchPhone, GetThirdLink, 0, False)
			NameTextBox.Configura(1, QuickSearchTerms, GetFirstLink, 0, False)

			' NewRecord runs before _initialized is set, so a failure in it leaves the guard open
			' and the next call repeats the setup.
			NewRecord(Nothing, Nothing)

			_initialized = True
		End If
	End Sub
#End Region

	''' <summary>
	''' The row and column come from ResultsGrid.Row and ResultsGrid.Col rather than from the
	''' parameters. The column-0 text picks which action key to run, and a row whose marker matches
	''' none of the branches does nothing.
	''' </summary>
	Private Sub ProcessGridRow(ByVal Linha As Integer, ByVal Coluna As Integer)

		If CStr(ResultsGrid.TextMatrix(ResultsGrid.Row, 0)) = GetCachedString(1275741280) Or CStr(ResultsGrid.TextMatrix(ResultsGrid.Row, 0)) = GetCachedString(1275741252) Then
			RunRowAction(ResultsGrid.Row, ResultsGrid.Col, GetCachedString(1276646129))
		ElseIf CStr(ResultsGrid.TextMatrix(ResultsGrid.Row, 0)) = GetCachedString(1275741610) Then
			RunRowAction(ResultsGrid.Row, ResultsGrid.Col, GetCachedString(1276646775))
		ElseIf CStr(ResultsGrid.TextMatrix(ResultsGrid.Row, 0)) = GetCachedString(1276847158) Or CStr(ResultsGrid.TextMatrix(ResultsGrid.Row, 0)) = GetCachedString(1275740115) Then
			RunRowAction(ResultsGrid.Row, ResultsGrid.Col, GetCachedString(1276638642))
		ElseIf CStr(ResultsGrid.TextMatrix(ResultsGrid.Row, 0)) = GetCachedString(1275741630) Then
			RunRowAction(ResultsGrid.Row, ResultsGrid.Col, GetCachedString(1276646325))
		End If

	End Sub

	''' <summary>
	''' RunRowAction collects the references first, then trims and lowercases TipoPesquisa, so a
	''' branch matches only when its cached key is itself trimmed lowercase text. Each branch opens
	''' or activates a form and fills one field only when that succeeded and both indexes are
	''' non-negative; a row of -1 opens the form without filling it.
	''' </summary>
	Private Sub RunRowAction(ByVal Linha As Integer, ByVal Coluna As Integer, ByVal TipoPesquisa As String)
		Dim ColunaRef As Integer
		Dim aRes As DialogResult
		Dim fRefEnt As String = ""
		Dim fRefArm As String = ""
		Dim ChaveAUX As String
		Dim FOK As Boolean
		Call ReadRowValues(Linha, fRefEnt, fRefArm, ColunaRef)

		ChaveAUX = LCase(Trim(TipoPesquisa))
		If ChaveAUX = GetCachedString(1276646325) Then
			FOK = FormStateHelpers.ShowOrActivateForm(My.Forms.ProductForm, False, False, True, True, GetCachedString(1276646325), 0, aRes)
			If FOK AndAlso (Linha >= 0 And Coluna >= 0) Then
				My.Forms.ProductForm.PhoneBox.Text = fRefEnt
			End If
		ElseIf ChaveAUX = GetCachedString(1276638642) Then
			FOK = FormStateHelpers.ShowOrActivateForm(My.Forms.RecordForm4, False, False, True, True, GetCachedString(1276646371), 0, aRes)
			If FOK AndAlso (Linha >= 0 And Coluna >= 0) Then
				My.Forms.RecordForm4.NewIdTextBox.Text = fRefEnt
			End If
		ElseIf ChaveAUX = GetCachedString(1276646775) Then
			FOK = FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm6, False, False, True, True, GetCachedString(1276646775), 0, aRes)
			If FOK AndAlso (Linha >= 0 And Coluna >= 0) Then
				My.Forms.RecordEditorForm6.GetCodeBox.Text = fRefArm
			End If
		ElseIf ChaveAUX = GetCachedString(1276646727) Then
			FOK = FormStateHelpers.ShowOrActivateForm(My.Forms.RegistryForm, False, False, True, True, GetCachedString(1276646727), 0, aRes)
			If FOK AndAlso (Linha >= 0 And Coluna >= 0) Then
				My.Forms.RegistryForm.GetKeyBox.Text = fRefEnt
			End If
		ElseIf ChaveAUX = GetCachedString(1276646129) Then
			FOK = FormStateHelpers.ShowOrActivateForm(My.Forms.ClientRecordForm, False, False, True, True, GetCachedString(1276646129), 0, aRes)
			If FOK AndAlso (Linha >= 0 And Coluna >= 0) Then
				' ColunaRef is written as text, so when no number marker is found at or above the
				' row, the field receives "0".
				My.Forms.ClientRecordForm.FilterTimerBox.Text = NotesTimedTextBox.Text
				My.Forms.ClientRecordForm.GetAutoSearchTextBox.Text = CStr(ColunaRef)
			End If
		ElseIf ChaveAUX = GetCachedString(1275741420) Then
			' Both references must be non-empty before ShowEditDialog is called; otherwise the
			' user gets a warning message instead.
			If fRefEnt = String.Empty Or fRefArm = String.Empty Then
				NORRARA.Geral.MsgBox(GetCachedString(1275741668), MsgBoxStyle.Exclamation, String.Empty)
			Else
				Call ShowEditDialog(fRefEnt, fRefArm)
			End If
		End If
	End Sub

	''' <summary>
	''' For each of three marker pairs, the method takes column 1 from the row itself or from the
	''' nearest marked row above it. Example: row 0 has a first-pair marker with "X", row 1 a
	''' second-pair marker with "Y", row 2 a third-pair marker with "7". Linha 2 gives "X", "Y", 7.
	''' Linha 1 gives "X", "Y", 0. Linha 0 gives "X", "", 0 because of the early exit below.
	''' </summary>
	Private Sub ReadRowValues(ByVal Linha As Integer, ByRef RefEnt As String, ByRef RefArm As String, ByRef NumFrm As Integer)
		Dim x As Integer

		' The outputs are reset first, so a marker that is never found leaves an empty string or
		' zero.
		RefEnt = String.Empty
		RefArm = String.Empty
		NumFrm = 0

		If CStr(ResultsGrid.TextMatrix(Linha, 0)) = GetCachedString(1276847158) Or CStr(ResultsGrid.TextMatrix(Linha, 0)) = GetCachedString(1275741630) Then
			RefEnt = ResultsGrid.TextMatrix(Linha, 1)
			RefArm = String.Empty
			NumFrm = 0
			' Exiting here skips the other two searches, so a first-pair marker row always yields
			' an empty RefArm and a NumFrm of 0.
			Exit Sub
		Else
			For x = Linha To 0 Step -1
				If CStr(ResultsGrid.TextMatrix(x, 0)) = GetCachedString(1276847158) Or CStr(ResultsGrid.TextMatrix(x, 0)) = GetCachedString(1275741630) Then
					RefEnt = ResultsGrid.TextMatrix(x, 1)
					Exit For
				End If
			Next x
		End If

		If CStr(ResultsGrid.TextMatrix(Linha, 0)) = GetCachedString(1275741610) Or CStr(ResultsGrid.TextMatrix(Linha, 0)) = GetCachedString(1275740115) Then
			RefArm = ResultsGrid.TextMatrix(Linha, 1)
		Else
			For x = Linha To 0 Step -1
				If CStr(ResultsGrid.TextMatrix(x, 0)) = GetCachedString(1275741610) Or CStr(ResultsGrid.TextMatrix(x, 0)) = GetCachedString(1275740115) Then
					RefArm = ResultsGrid.TextMatrix(x, 1)
					Exit For
				End If
			Next x
		End If

		If CStr(ResultsGrid.TextMatrix(Linha, 0)) = GetCachedString(1275741280) Or CStr(ResultsGrid.TextMatrix(Linha, 0)) = GetCachedString(1275741252) Then
			' Val reads the leading number and CInt rounds it, so "12abc" gives 12 and non-numeric
			' text gives 0.
			NumFrm = CInt(Val(ResultsGrid.TextMatrix(Linha, 1)))
			Exit Sub
		Else
			For x = Linha To 0 Step -1
				If CStr(ResultsGrid.TextMatrix(x, 0)) = GetCachedString(1275741280) Or CStr(ResultsGrid.TextMatrix(x, 0)) = GetCachedString(1275741252) Then
					NumFrm = CInt(Val(ResultsGrid.TextMatrix(x, 1)))
					Exit Sub
				End If
			Next x
		End If

	End Sub

#Region "interatividade FORMULARIO"

	''' <summary>
	''' Each link opens or activates its target form and copies one of this form's boxes into it.
	''' Only OpenLinkedFormTwo then calls LoadCustomerData, so that target loads for the copied
	''' reference.
	''' </summary>
	Public Sub OpenLinkedFormOne(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
		Dim aRes As DialogResult
		If FormStateHelpers.ShowOrActivateForm(My.Forms.CustomerForm2, False, False, True, True, GetCachedString(1276645522), 0, aRes) Then
			My.Forms.CustomerForm2.NumberTextBox.Text = PhoneTextBox.Text
		End If
	End Sub

	Public Sub OpenLinkedFormTwo(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
		Dim aRes As DialogResult
		If FormStateHelpers.ShowOrActivateForm(My.Forms.SelectionForm, False, False, True, True, GetCachedString(1276647189), 0, aRes) Then
			My.Forms.SelectionForm.GetReferenceTextBox.Text = TimedTextBox.Text
			My.Forms.SelectionForm.LoadCustomerData()
		End If
	End Sub

	Public Sub OpenLinkedFormThree(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
		Dim aRes As DialogResult
		If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditor, False, False, True, True, GetCachedString(1276646083), 0, aRes) Then
			My.Forms.RecordEditor.PrimaryCodeBox.Text = NameTextBox.Text
		End If
	End Sub

	Public Sub OpenLinkedFormFour(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
		Dim aRes As DialogResult
		If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, GetCachedString(1276646232), 0, aRes) Then
			My.Forms.RecordEditorForm5.ReferenceTextBox.Text = CodeTextBox.Text
		End If
	End Sub

#End Region

#Region "Eventos de Pesquisa a Base de Dados"

	Private Sub LookupTableValue(ByVal Sender As System.Object, ByVal e As System.EventArgs)
		' The key condition appends Val of the phone box to a cached prefix, so "12abc" becomes
		' prefix followed by 12, and an empty box gives 0.
		DocumentTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(GetCachedString(1276645214), GetCachedString(1276790512), GetCachedString(1276644309) & Val(PhoneTextBox.Text), False)
	End Sub

#End Region

	Private Sub RefreshRecord()
		Call LoadRecord()
	End Sub

#Region "Processa Movimentos"

	''' <summary>
	''' The condition is built the same way from the key box, and the box itself is passed to the
	''' database call as its control argument.
	''' </summary>
	Private Sub Movement(ByVal TipoMovimento As NORRARA.Dados.TiposMov)
		Dim Base As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
		Call Base.TBMovimenta(GetCachedString(1276928440), GetCachedString(1276823411) & Val(NotesTimedTextBox.Text), GetCachedString(1276647699), NotesTimedTextBox, TipoMovimento, String.Empty, False, String.Empty)
	End Sub

	''' <summary>
	''' Nothing happens while SuspendLoadCheckBox is checked. Otherwise the form and StatusFlag are
	''' disabled under a wait cursor, and the Finally block restores all three even if a query
	''' throws.
	''' </summary>
	Public Sub LoadRecord()
		Dim d As NORRARA.Dados.Recordset = Nothing

		If DirectCast(SuspendLoadCheckBox, System.Windows.Forms.CheckBox).Checked = False Then
			NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, Nothing)
			Me.Enabled = False
			StatusFlag.Disabled = True
			Try

			Dim ErroMsg As String = String.Empty

			' A positive count from TBExecutaSql means a row was found. In both branches,
			' RefreshDateFromValue runs right after TimedTextBox changes.
			If AppSession.GetDatabase().TBExecutaSql(GetCachedString(1275741499) & Val(NotesTimedTextBox.Text), d, ErroMsg, True, String.Empty, False) > 0 Then
				TimedTextBox.Text = d.Value(GetCachedString(1277147857))
				RefreshDateFromValue()

				PeriodTextBox.Text = d.Value(GetCachedString(1276355022))

				GetSelectorBox.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(GetSelectorBox, d.ValueInteger(GetCachedString(1276895543)), True, True, -1)

				SearchTextBox.Text = d.Value(GetCachedString(1276644303))
				NameTextBox.Text = d.Value(GetCachedString(1276821836))

				EndDatePicker.Value = d.ValueDate(GetCachedString(1276822729))
				StartDatePicker.Value = d.ValueDate(GetCachedString(1276133367))

				PhoneTextBox.Text = d.Value(GetCachedString(1276682548))
				' The flags count as set when Val of the field is non-zero, so "1" is True and an
				' empty value is False.
				InactiveCheckBox.Checked = (Val(d.Value(GetCachedString(1275728453))) <> 0)
				ActiveCheckBox.Checked = (Val(d.Value(GetCachedString(1275736506))) <> 0)
				CodeTextBox.Text = d.Value(GetCachedString(1276685264))
				StatusFlag.Signal(0)
			Else
				' When no row is found, the fields are reset to defaults, the dates are set to
				' today and the inactive flag is checked.
				TimedTextBox.Text = String.Empty

				RefreshDateFromValue()

				PeriodTextBox.Text = String.Empty
				GetSelectorBox.SelectedIndex = 0
				EndDatePicker.Value = Today
				StartDatePicker.Value = Today

				NameTextBox.Text = String.Empty

				SearchTextBox.Text = String.Empty
				InactiveCheckBox.Checked = True
				ActiveCheckBox.Checked = False
				' The phone box is filled from the session logger using the same cached field name
				' read from the row in the found branch.
				PhoneTextBox.Text = AppSession.Session.Logger.ReadValue(GetCachedString(1276682548))
				CodeTextBox.Text = String.Empty
				StatusFlag.Signal(1)

			End If
			d = Nothing
			' This and the ItemsGrid refill run after either branch, both keyed by the current
			' NotesTimedTextBox value.
			EmailTextBox.Text = AppHelpers.DescribeFlagState(CInt(Val(NotesTimedTextBox.Text)), False, False, False)
			Dim Base As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
			ItemsGrid.AddSql(Base, GetCachedString(1275741541) & Val(NotesTimedTextBox.Text) & GetCachedString(1275740748), False, True, False)
			' The database object used by AddSql is handed back to the session after the grid
			' query.
			AppSession.SetDatabase(Base)
			PopulateItemsFromGrid()
			' A first row is selected only when rows exist, so an empty result leaves
			' ItemsGrid.Row untouched.
			If ItemsGrid.Rows > 0 Then ItemsGrid.Row = 0

			Finally
			Me.Enabled = True
			NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
			StatusFlag.Disabled = False
			End Try
		End If

	End Sub

#End Region

End Class
