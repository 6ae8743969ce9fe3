' Lets the user filter log records by operator key, name, description, user, status and date
' range, shows the matches in a grid and, for some access levels, deletes the matching records.
' Initialize builds the grid and fills the filter controls, and the initialized flag makes it run
' only once unless forced. The search and delete handlers build their criteria from the same
' controls through MontaCriteriosSql, and delete then reruns the search. Closing saves the Id
' value, which Initialize reads back, and double-clicking a row opens the text of its hidden ninth
' column.
Imports NORRARA
Imports NORRARA.Dados

Public NotInheritable Class LogQueryForm

#Region "Inicialização"
	''' <summary>
	''' Set only at the end of Initialize; once true, later unforced calls to Initialize return at
	''' once.
	''' </summary>
	Private initialized As Boolean

	''' <summary>
	''' Doubles every single quote so user text can sit inside a quoted SQL literal, e.g. O'Neil
	''' becomes O''Neil.
	''' </summary>
	Private Shared Function SqlText(ByVal value As String) As String
		Return Replace(value, "'", "''")
	End Function

	''' <summary>
	''' Runs only after confirmation; unlike the search, the criteria here add neither the
	''' role-based condition nor the Id value.
	''' </summary>
	Private Sub DeleteButton_Click(sender As System.Object, e As System.EventArgs) Handles DeleteButton.Click
		If Geral.MsgBox_Pergunta(StringResources.GetCachedString(1276957226), MsgBoxStyle.OkOnly, String.Empty) Then

			' An empty key, or the same string used as the first status item (the no-filter
			' entry), adds no operator condition.
			Dim condLOG As String = FormStateHelpers.GetComboSelectedKey(FilterComboBox)

			Dim bd As BaseDadosX = AppSession.GetDatabase()
			Dim strBD As String
			' Each text filter adds a fragment only when its control is non-empty, with CarLike on
			' both sides of the quoted value; status goes through Val, so "2 - x" yields 2; the
			' two date bounds are always included.
			strBD = StringResources.GetCachedString(1276957307) & AppSession.GetDatabase().MontaCriteriosSql(
				If(condLOG = String.Empty Or condLOG = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276650384) & SqlText(condLOG) & StringResources.GetCachedString(1276645316)) &
				If(NameTextBox.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276957269) & AppSession.GetDatabase().CarLike & SqlText(NameTextBox.Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316)) &
				If(DescriptionTextBox.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276957619) & AppSession.GetDatabase().CarLike & SqlText(DescriptionTextBox.Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316)) &
				If(UserComboBox.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276957573) & AppSession.GetDatabase().CarLike & SqlText(UserComboBox.Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316)) &
				If(StatusComboBox.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276957666) & CStr(Val(StatusComboBox.Text))) &
				StringResources.GetCachedString(1276957686) & AppSession.GetDatabase().CDataDB(CStr(StartDatePicker.Value), True) &
				StringResources.GetCachedString(1276957643) & AppSession.GetDatabase().CDataDB(CStr(EndDatePicker.Value), True), True)
			' These are filled by TBExecutaSql, but only RMenssagem is checked afterwards.
			Dim bExcluir As Boolean = False

			Dim RComando As Integer = 0
			Dim RLinhas As Boolean = False
			Dim RErro As String = String.Empty
			Dim RMenssagem As String = String.Empty
			bd.TBExecutaSql(strBD, bExcluir, RComando, RLinhas, RErro, RMenssagem)
			' A non-empty message counts as failure: it is shown, and both the log entry and the
			' grid refresh are skipped.
			If RMenssagem <> String.Empty Then
				Geral.MsgBox(RMenssagem, MsgBoxStyle.Exclamation, String.Empty)
				Exit Sub
			End If

			' The event is logged with TiposLog value 1, and only after the statement returned no
			' message.
			AppSession.Session.Logger.LogEvent(StringResources.GetCachedString(1276957660), String.Empty, CType(1, TiposLog), String.Empty)

			' Reruns the search with the current filters so the grid no longer lists the deleted
			' rows; the date check runs again there.
			SearchButton_Click(SearchButton, New EventArgs)
		End If
	End Sub

	Private Sub SearchButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchButton.Click
		' An end date before the start date only warns and moves focus; no query is run.
		If EndDatePicker.Value < StartDatePicker.Value Then
			Geral.MsgBox(StringResources.GetCachedString(1276957471), MsgBoxStyle.Exclamation, String.Empty)
			NORRARA.Visual.Forms.Foco(EndDatePicker, True, True)
			Exit Sub
		End If

		' A non-positive Id is reset to its default text before the query is built.
		If Val(IdTextBox.Text) <= 0 Then
			IdTextBox.Text = StringResources.GetCachedString(1276957535)
		End If

		' The form stays disabled while the grid loads, so its controls cannot be used mid-query.
		Me.Enabled = False

		Dim condLOG As String = FormStateHelpers.GetComboSelectedKey(FilterComboBox)

		' Reads the combo key a second time; it gives the same value as condLOG.
		Dim tcondLOG As String = If(condLOG = String.Empty Or condLOG = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276956837) & SqlText(FormStateHelpers.GetComboSelectedKey(FilterComboBox)) & StringResources.GetCachedString(1276645316))

		Dim cond As String
		' Coordenador, Revenda and Suporte get no extra condition; every other role, Dba included,
		' gets a fixed extra condition placed before the filters.
		If AppSession.Session.Logger.GetAccessLevel() = UserRole.Coordenador OrElse AppSession.Session.Logger.GetAccessLevel() = UserRole.Revenda OrElse AppSession.Session.Logger.GetAccessLevel() = UserRole.Suporte Then
			cond = String.Empty
		Else
			cond = StringResources.GetCachedString(1276956862)
		End If

		Dim bd As BaseDadosX = AppSession.GetDatabase()
		' The Id fragment is added only when Val of the text is non-zero; the description fragment
		' uses different prefix and suffix strings than in the delete handler.
		ResultGrid.AddSql(bd, StringResources.GetCachedString(1276903352) &
			If(Val(IdTextBox.Text) = 0, String.Empty, StringResources.GetCachedString(1276956915) & CStr(Val(IdTextBox.Text))) &
			StringResources.GetCachedString(1276956927) & AppSession.GetDatabase().MontaCriteriosSql(cond & tcondLOG &
				If(NameTextBox.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276957269) & AppSession.GetDatabase().CarLike & SqlText(NameTextBox.Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316)) &
				If(DescriptionTextBox.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276957076) & AppSession.GetDatabase().CarLike & SqlText(DescriptionTextBox.Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276957167)) &
				If(UserComboBox.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276957573) & AppSession.GetDatabase().CarLike & SqlText(UserComboBox.Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316)) &
				If(StatusComboBox.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276957666) & CStr(Val(StatusComboBox.Text))) &
				StringResources.GetCachedString(1276957686) & AppSession.GetDatabase().CDataDB(CStr(StartDatePicker.Value), True) &
				StringResources.GetCachedString(1276957643) & AppSession.GetDatabase().CDataDB(CStr(EndDatePicker.Value), True), True) &
			StringResources.GetCachedString(1276957172), False, True, False)
		' The database object used by AddSql is stored back in the session.
		AppSession.SetDatabase(bd)

		Me.Enabled = True

		' The label wraps the grid's row count between two fixed strings.
		RecordCountLabel.Text = StringResources.GetCachedString(1276957150) & CStr(ResultGrid.Rows) & StringResources.GetCachedString(1276956980)
	End Sub

	Private Sub Action_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276956933), 0)
		AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Me.Text, Me.Name, False)

		' Called without forcing, so the setup runs only on the first load.
		Initialize()
	End Sub

	Private Sub act_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
		AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Me.Text, Me.Name, False)

		' The main window's list is refreshed before the form is disposed.
		MyBase.Dispose()
	End Sub

	Public Sub Initialize(Optional ByVal forcar As Boolean = False)
		If forcar = False Then
			If initialized Then
				Exit Sub
			End If
		End If

		' Nine text columns are built; index 8 is hidden and holds the text opened on
		' double-click.
		ResultGrid.ClearCols()
		ResultGrid.ClearRows()
		ResultGrid.SetCol(StringResources.GetCachedString(1276644508), String.Empty, NORRARA.Visual.TiposDados.Texto, True, 0, False, Nothing, False)
		ResultGrid.SetCol(StringResources.GetCachedString(1276648998), String.Empty, NORRARA.Visual.TiposDados.Texto, True, 0, False, Nothing, False)
		ResultGrid.SetCol(StringResources.GetCachedString(1276685413), String.Empty, NORRARA.Visual.TiposDados.Texto, True, 0, False, Nothing, False)
		ResultGrid.SetCol(StringResources.GetCachedString(1276958072), String.Empty, NORRARA.Visual.TiposDados.Texto, True, 0, False, Nothing, False)
		ResultGrid.SetCol(StringResources.GetCachedString(1276956958), String.Empty, NORRARA.Visual.TiposDados.Texto, True, 0, False, Nothing, False)
		ResultGrid.SetCol(StringResources.GetCachedString(1276650324), String.Empty, NORRARA.Visual.TiposDados.Texto, True, 0, False, Nothing, False)
		ResultGrid.SetCol(StringResources.GetCachedString(1276672639), String.Empty, NORRARA.Visual.TiposDados.Texto, True, 0, False, Nothing, False)
		ResultGrid.SetCol(StringResources.GetCachedString(1276957039), String.Empty, NORRARA.Visual.TiposDados.Texto, True, 0, False, Nothing, False)
		ResultGrid.SetCol(StringResources.GetCachedString(1276685424), String.Empty, NORRARA.Visual.TiposDados.Texto, True, 0, False, Nothing, False)
		ResultGrid.ColVisible(8) = False
		ResultGrid.AllowInsertRemoveRows = False
		ResultGrid.AllowMenus = True

		Dim Rg As Recordset = Nothing

		' Val turns a missing or non-numeric saved setting into 0, which the next check replaces
		' with the default text.
		IdTextBox.Text = CStr(Val(AppSession.Session.Logger.GetSetting(Me.Name, StringResources.GetCachedString(1276956995), False)))
		If CDbl(IdTextBox.Text) <= 0 Then
			IdTextBox.Text = StringResources.GetCachedString(1276957535)
		End If
		IdTextBox.Configura(NORRARA.Visual.TiposDados.Numero, Nothing, Nothing, 0, False)

		NameTextBox.Text = String.Empty
		' The default range runs from 30 days before today up to today.
		StartDatePicker.Value = DateAdd(DateInterval.Day, -30, Today)
		EndDatePicker.Value = Today

		' The admin set covers Dba plus the three roles that the search exempts from the extra
		' condition.
		Dim eAdm As Boolean = AppSession.Session.Logger.GetAccessLevel() = UserRole.Dba OrElse AppSession.Session.Logger.GetAccessLevel() = UserRole.Coordenador OrElse AppSession.Session.Logger.GetAccessLevel() = UserRole.Revenda OrElse AppSession.Session.Logger.GetAccessLevel() = UserRole.Suporte

		FormStateHelpers.LoadOperatorComboItems(FilterComboBox, False, eAdm)

		UserComboBox.Items.Clear()

		' The user list is filled only when TBExecutaSql returns a positive count.
		If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276960418), Rg, String.Empty, True, String.Empty, False) > 0 Then
			Do Until Rg.EOF
				UserComboBox.Items.Add(Rg.Value(StringResources.GetCachedString(1276650324)))
				Rg.MoveNext()
			Loop
		End If

		StatusComboBox.Items.Clear()
		' The first item is the string both handlers treat as no status filter; SelectedIndex 0
		' selects it.
		StatusComboBox.Items.Add(StringResources.GetCachedString(1276644933))
		StatusComboBox.Items.Add(StringResources.GetCachedString(1276960415))
		StatusComboBox.Items.Add(StringResources.GetCachedString(1276960492))
		StatusComboBox.Items.Add(StringResources.GetCachedString(1276960450))
		StatusComboBox.Items.Add(StringResources.GetCachedString(1276960467))
		StatusComboBox.SelectedIndex = 0

		' Only admin-level roles see and can use the delete button.
		DeleteButton.Visible = eAdm
		DeleteButton.Enabled = eAdm
		' Set last, so if an earlier step throws, the next call repeats the whole setup.
		initialized = True
	End Sub

	Private Sub Form_Closing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
		' Stores Val of the Id text, which Initialize reads back through Val as well.
		AppSession.Session.Logger.SetSetting(Me.Name, StringResources.GetCachedString(1276956995), CStr(Val(IdTextBox.Text)), True, False)
	End Sub

	Private Sub ResultGrid_DblClick(ByVal Row As System.Int32, ByVal Col As System.Int32) Handles ResultGrid.DblClick
		' Only a row whose hidden column holds non-blank text does anything.
		If Not String.IsNullOrWhiteSpace(ResultGrid.TextMatrix(Row, 8)) Then
			Dim sv As String = Arquivos.RetornaNovoArquivoTemp(StringResources.GetCachedString(1276960288), StringResources.GetCachedString(1276645433), False, String.Empty)
			' The text is written as UTF-8 to a new temporary file, which is opened only if the
			' write succeeded.
			If Arquivos.GravarArquivoTexto(sv, ResultGrid.TextMatrix(Row, 8), False, True, System.Text.Encoding.UTF8, String.Empty) Then
				Geral.ExecutarCMD(sv, String.Empty, False, True)
			End If
		End If
	End Sub
#End Region

End Class
