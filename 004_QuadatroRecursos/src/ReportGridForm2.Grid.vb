' Drives a report form that looks up the code typed in TextBoxCode and fills GridResults, one row
' per record returned by a query, alongside GridDetails and GridSummary. OnFormLoad calls
' Initialize, which builds combos, columns and context menus once, guarded by _isInitialized, and
' restores the saved tab and fields that OnFormClosing writes back. A search starts from the
' Search button, the lookup dialog or another caller of RunSearch. RunSearch validates the code,
' disables the form and runs seven loading stages in a fixed order under a progress popup.
' Double-clicks and menu commands on the two grids open other forms pre-filled from the selected
' row.
Partial Public NotInheritable Class ReportGridForm2
  Inherits Form

  'Variáveis usadas pelo formulário 
  '-------------------------------------

  Private Sub LoadGridRows()
    ' Holds the extra conditions appended to the main query; built once per call from
    ' AccountingRules.JoinNamesByState.
    Dim sqlFilter As String
    Dim groupText As String
    Dim sql As String
    Dim tagText As String
    ' Main recordset; it is only read after TBExecutaSql reports more than zero rows.
    Dim rs As NORRARA.Dados.Recordset
    ' Receives the last date for each row from LoadValueWithDate and drives column 6.
    Dim lastDate As Date
    Dim amount As Double
    Dim quantity As Double
    Dim rowIndex As Integer
    ' Per-row recordset for the secondary lookup that fills columns 9 and 11.
    Dim detailRs As NORRARA.Dados.Recordset

    'Inicializações
    '---------------------
    sqlFilter = String.Empty
    groupText = String.Empty
    sql = String.Empty
    tagText = String.Empty
    ' Both recordsets start as Nothing, so nothing is read from them until a query succeeds.
    rs = Nothing
    detailRs = Nothing

    'Monta a tabela
    '-----------------------------
    GridResults.ClearRows()
    ' Wraps the joined names between two resource texts, after replacing one resource text inside
    ' them with another.
    sqlFilter = StringResources.GetCachedString(1276470772) & Replace(AccountingRules.JoinNamesByState(TriState.True), StringResources.GetCachedString(1276644857), StringResources.GetCachedString(1277133840)) & StringResources.GetCachedString(1276299287)
    ' The middle part of the query is added only when CheckBoxActive is checked, the same
    ' condition that later shows column 2 and fills groupText.
    sql = StringResources.GetCachedString(1276470578) & If(CheckBoxActive.Checked, StringResources.GetCachedString(1276469917), String.Empty) & StringResources.GetCachedString(1276469982)
    ' Val turns the code into a number, so text such as "12a" becomes 12 and non-numeric text
    ' becomes 0. Single quotes in the filter text are doubled and CarLike is placed on both sides.
    ' When CheckBoxActive is checked, the filter is tested against a second field as well, and the
    ' trailing clauses change too.
    sql = sql & StringResources.GetCachedString(1276470087) & Val(TextBoxCode.Text) & StringResources.GetCachedString(1276469427) & GetHistoryStartDate(True) & sqlFilter _
         & If(Trim(TextBoxFilter.Text) = String.Empty, String.Empty, StringResources.GetCachedString(1276469371) & AppSession.GetDatabase().CarLike & Replace(TextBoxFilter.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276957167) &
                If(CheckBoxActive.Checked, StringResources.GetCachedString(1276469633) & AppSession.GetDatabase().CarLike & Replace(TextBoxFilter.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276957167), String.Empty) & StringResources.GetCachedString(1276645201)) _
         & StringResources.GetCachedString(1276469705) & If(CheckBoxActive.Checked, StringResources.GetCachedString(1276472965), StringResources.GetCachedString(1276644595)) & StringResources.GetCachedString(1276473031) & If(CheckBoxActive.Checked, StringResources.GetCachedString(1276473270), String.Empty)

    'Executa o SQL
    '-----------------------------
    If AppSession.GetDatabase().TBExecutaSql(sql, rs, String.Empty, False, String.Empty, False) > 0 Then

      'Inicializações
      '-----------------------------
      rowIndex = 0

      'Exibe a quantidade de registros
      '-----------------------------
      AppSession.ProgressPopup.Show2(rs.RecordCount, String.Empty)

      'Exibe/Oculta a coluna do agrupamento
      '--------------------------------
      If CheckBoxActive.Checked Then
        GridResults.ColVisible(2) = True
      Else
        GridResults.ColVisible(2) = False
      End If

      'Processa a consulta retornada
      '-----------------------------
      Do While Not rs.EOF

        'Inicializações
        '-----------------------------
        rowIndex = GridResults.AddRow()

        'Exibe os valores agrupados
        '-----------------------------
        GridResults.SetValue(rowIndex, 0, rs.Value(StringResources.GetCachedString(1276684478)))

        ' tagText is reused for both the column 1 and column 2 suffixes, so it is cleared before
        ' each use.
        tagText = String.Empty
        If CheckBoxTags.Checked Then
          ' A tag is appended only when it is not already contained, case-insensitively, in the
          ' name field or in the current groupText. This avoids repeating it, for example when the
          ' tag is "Blue" and the name is "Blue Box".
          If InStr(1, rs.Value(StringResources.GetCachedString(1276857142)), rs.Value(StringResources.GetCachedString(1276473331)), vbTextCompare) <= 0 And InStr(1, groupText, rs.Value(StringResources.GetCachedString(1276473331)), vbTextCompare) <= 0 Then
            tagText = Trim(rs.Value(StringResources.GetCachedString(1276473331)))
          End If
        End If
        ' Column 1 shows the name, plus the tag between two resource delimiters when a tag
        ' survived the check above.
        GridResults.SetValue(rowIndex, 1, rs.Value(StringResources.GetCachedString(1276857142)) & If(tagText = String.Empty, String.Empty, StringResources.GetCachedString(1276641359) & tagText & StringResources.GetCachedString(1276644587)))

        If CheckBoxActive.Checked Then
          groupText = Trim(rs.Value(StringResources.GetCachedString(1276648922)))
        Else
          groupText = String.Empty
        End If

        ' Cleared again so the second tag field is judged on its own.
        tagText = String.Empty

        If CheckBoxTags.Checked Then
          If InStr(1, rs.Value(StringResources.GetCachedString(1276857142)), rs.Value(StringResources.GetCachedString(1276473289)), vbTextCompare) <= 0 And InStr(1, groupText, rs.Value(StringResources.GetCachedString(1276473289)), vbTextCompare) <= 0 Then
            tagText = Trim(rs.Value(StringResources.GetCachedString(1276473289)))
          End If
        End If

        ' With no group text, column 2 shows only the second tag, which may be empty.
        If groupText = String.Empty Then
          GridResults.SetValue(rowIndex, 2, tagText)
        Else
          GridResults.SetValue(rowIndex, 2, groupText & If(tagText = String.Empty, String.Empty, StringResources.GetCachedString(1276641359) & tagText & StringResources.GetCachedString(1276644587)))
        End If

        GridResults.SetValue(rowIndex, 3, rs.Value(StringResources.GetCachedString(1276843879)))

        ' A value of 1 in this field forces the None status. Otherwise a numeric status field is
        ' cast to StatusCode, and a non-numeric one shows a fixed resource text.
        If Val(rs.Value(StringResources.GetCachedString(1277124824))) = 1 Then
          GridResults.SetValue(rowIndex, 10, StatusCatalog.StatusLabel(StatusCode.None))
        Else
          If IsNumeric(rs.Value(StringResources.GetCachedString(1276843665))) Then
            GridResults.SetValue(rowIndex, 10, StatusCatalog.StatusLabel(CType(Val(rs.Value(StringResources.GetCachedString(1276843665))), StatusCode)))
          Else
            GridResults.SetValue(rowIndex, 10, StringResources.GetCachedString(1276864486))
          End If
        End If

        'Exibe o Valor total
        '-----------------------------
        amount = 0
        quantity = AccountingRules.LoadValueWithDate(CStr(rs.Value(StringResources.GetCachedString(1276684478))), False, lastDate, CInt(Val(TextBoxCode.Text)), groupText, amount, CStr(rs.Value(StringResources.GetCachedString(1276857142))), If(Val(rs.Value(StringResources.GetCachedString(1277124824))) = 1, TriState.True, TriState.False))
        ' amount was reset to 0 just above, so a row shows 0 unless the call sets it.
        GridResults.SetValue(rowIndex, 4, ReportHelper.FormatUnitCell(CStr(amount), String.Empty, True))
        GridResults.SetValue(rowIndex, 5, ReportHelper.FormatTwoDecimals(CStr(quantity), String.Empty))
        ' Dates on or before 1 Jan 1753 show blank. An unset Date (1 Jan 0001), for example, gives
        ' an empty cell instead of a formatted date.
        GridResults.SetValue(rowIndex, 6, If(lastDate <= #1/1/1753#, String.Empty, NORRARA.Formatacao.Formata_Data(lastDate, NORRARA.Formatacao.FormatoDatas.DataCurta)))

        ' A second query per row, keyed by the row's first field and the numeric code. Any rows
        ' returned take priority for columns 9 and 11.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276473127) & rs.Value(StringResources.GetCachedString(1276684478)) & StringResources.GetCachedString(1276645316) & StringResources.GetCachedString(1277071588) & Val(TextBoxCode.Text), detailRs, String.Empty, True, String.Empty, False) > 0 Then
          GridResults.SetValue(rowIndex, 9, detailRs.Value(StringResources.GetCachedString(1276645010)))
          ' Column 11 gets a fixed resource text only when the detail field is non-blank after
          ' trimming.
          GridResults.SetValue(rowIndex, 11, If(Trim(detailRs.Value(StringResources.GetCachedString(1276151905))) = String.Empty, String.Empty, StringResources.GetCachedString(1276473152)))
        Else
          ' Fallback when the detail query returns no rows: column 9 comes from the main row and
          ' column 11 stays empty.
          GridResults.SetValue(rowIndex, 9, rs.Value(StringResources.GetCachedString(1276645010)))
          GridResults.SetValue(rowIndex, 11, String.Empty)
        End If

        GridResults.SetValue(rowIndex, 7, ReportHelper.FormatUnitCell(NORRARA.Numeros.Valor(rs.Value(StringResources.GetCachedString(1276267185))), String.Empty, True))

        ' Column 8 is built per row by BuildVisitSummary from the row key and the numeric code.
        GridResults.SetValue(rowIndex, 8, BuildVisitSummary(CStr(rs.Value(StringResources.GetCachedString(1276684478))), CInt(Val(TextBoxCode.Text))))

        ' Advances the popup opened by Show2 with rs.RecordCount, one step per processed row.
        AppSession.ProgressPopup.Update2(-1, False, String.Empty)

        ' Without MoveNext the loop never reaches EOF.
        rs.MoveNext()
      Loop
    End If

    'Limpa a memória
    '---------------------------------------------------
    AppSession.ProgressPopup.Hide2()
    rs = Nothing
  End Sub

  ''' <summary>
  ''' The Search button takes the same path as a successful lookup: RunSearch does all validation.
  ''' </summary>
  Private Sub OnSearchClick(sender As Object, e As EventArgs)
    RunSearch()
  End Sub

  Private Sub OnFormEdited(sender As Object, e As EventArgs)
    _dataChanged = True
  End Sub

  ''' <summary>
  ''' Saves the tab and fields that Initialize later restores through RestoreSelectedTab and
  ''' LoadFormFields.
  ''' </summary>
  Private Sub OnFormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    'Grava a aba selecionada
    '-----------------------------------
    FormStateHelpers.SaveSelectedTab(TabControlMain)

    'Grava os campos da tela
    '-----------------------------------
    FormStateHelpers.SaveFormFields(Me, String.Empty)
  End Sub

  Private Sub OnValidateClick(sender As Object, e As EventArgs)
    ' The lookup dialog fills TextBoxCode; the search runs only when the dialog returns True.
    If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), TextBoxCode, StringResources.GetCachedString(1276473179), StringResources.GetCachedString(1276472488), AddressSearchForm.FieldSlot.None, String.Empty) Then
      RunSearch()
    End If
  End Sub

  ''' <summary>
  ''' Loads the icon and label image, registers the window, focuses the code field, then calls
  ''' Initialize(False), which does the full setup only the first time.
  ''' </summary>
  Private Sub OnFormLoad(sender As Object, e As EventArgs) Handles MyBase.Load
    Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276945963), 0)
    LabelEnd.Image = ResourceLoader.LoadImage(StringResources.GetCachedString(1277127616), 0)

    My.Forms.MainForm.UpdateWindowList(Me.Text, Me.Name, False)

    'Ajusta o foco do campo de parâmetro principal
    '-------------------------------------------------------------
    DirectCast(TextBoxCode, Control).Select()

    'Chama inicializações globais do formulário
    '-------------------------------------------------------------
    Initialize(False)
  End Sub

#Region "Comandos"

  Private Sub OnFormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
    My.Forms.MainForm.UpdateWindowList(Me.Text, Me.Name, False)

    'Finaliza
    '-----------------------------------
    MyBase.Dispose()
  End Sub

  ''' <summary>
  ''' Does the setup only when it has not run yet or forceReload is True, then sets _isInitialized
  ''' so later calls return at once.
  ''' </summary>
  Public Sub Initialize(Optional forceReload As Boolean = False)
    If forceReload OrElse Not _isInitialized Then
      ' Calls the date-filter handler directly so dependent controls match the checkbox's current
      ' state before anything else is set.
      OnDateFilterToggled(CheckBoxDateFilter, New EventArgs)

      'Inicializações dos botões de controle
      '------------------------------------------
      ControlButtons.PermiteImprimir(True)
      ControlButtons2.PermiteImprimir(True)

      ' The combo is disabled while its three items are replaced and the first is selected, then
      ' re-enabled. Clearing first keeps a forced reload from duplicating the items.
      ComboBoxPeriod.Enabled = False
      ComboBoxPeriod.Items.Clear()
      ComboBoxPeriod.Items.Add(StringResources.GetCachedString(1276472462))
      ComboBoxPeriod.Items.Add(StringResources.GetCachedString(1276472551))
      ComboBoxPeriod.Items.Add(StringResources.GetCachedString(1276472514))
      ComboBoxPeriod.SelectedIndex = 0
      ComboBoxPeriod.Enabled = True

      'Inicializações do grid
      '------------------------------------------
      GridDetails.SetCol(StringResources.GetCachedString(1276819533), String.Empty, NORRARA.Visual.TiposDados.Texto, True, 0, False, Nothing, False)
      ' GridDetails gets two text columns and does not allow row insertion or removal.
      GridDetails.SetCol(StringResources.GetCachedString(1276450320), String.Empty, NORRARA.Visual.TiposDados.Texto, True, 0, False, Nothing, False)
      GridDetails.AllowInsertRemoveRows = False

      'Inicializações do grid
      '------------------------------------------
      GridResults.AllowMenus = True
      ' Each menu entry pairs a caption with a command key. ExecuteGridMenuAction matches that
      ' key, so the keys here and the Case values there must stay in step.
      GridResults.AddMenu(StringResources.GetCachedString(1277080472), StringResources.GetCachedString(1276646325), String.Empty)
      GridResults.AddMenu(StringResources.GetCachedString(1276122752), StringResources.GetCachedString(1276673354), String.Empty)
      GridResults.AddMenuSep()
      GridResults.AddMenu(StringResources.GetCachedString(1276450503), StringResources.GetCachedString(1276992767), String.Empty)
      GridResults.AddMenu(StringResources.GetCachedString(1276450336), StringResources.GetCachedString(1276450310), String.Empty)

      ' Twelve columns are defined here, and their order is the index used by SetValue in
      ' LoadGridRows: 0 is this key column, 2 is the group column and 11 is the last one below.
      ' Inserting or moving a column shifts every index.
      GridResults.SetCol(StringResources.GetCachedString(1277094902), StringResources.GetCachedString(1276834912), NORRARA.Visual.TiposDados.Inteiro, True, 0, False, Nothing, False)
      GridResults.SetCol(StringResources.GetCachedString(1276819533), String.Empty, NORRARA.Visual.TiposDados.Texto, True, 0, False, Nothing, False)
      GridResults.SetCol(StringResources.GetCachedString(1276648922), String.Empty, NORRARA.Visual.TiposDados.Texto, True, 0, False, Nothing, False)
      GridResults.SetCol(StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276844944), NORRARA.Visual.TiposDados.Texto, True, 0, False, Nothing, False)
      GridResults.SetCol(StringResources.GetCachedString(1276472539), StringResources.GetCachedString(1277018343) & ReportHelper.BuildPaddedUnitText(True, True), NORRARA.Visual.TiposDados.VlrQtd, True, 0, False, Nothing, False)
      GridResults.SetCol(StringResources.GetCachedString(1276472366), StringResources.GetCachedString(1277018343) & ReportHelper.BuildDelimiterText(True), NORRARA.Visual.TiposDados.VlrQtd, True, 0, False, Nothing, False)
      GridResults.SetCol(StringResources.GetCachedString(1276472320), StringResources.GetCachedString(1276833962), NORRARA.Visual.TiposDados.Data, True, 0, False, Nothing, False)
      GridResults.SetCol(StringResources.GetCachedString(1276472343), StringResources.GetCachedString(1277018343) & ReportHelper.BuildPaddedUnitText(True, True), NORRARA.Visual.TiposDados.VlrQtd, True, 0, False, Nothing, False)
      GridResults.SetCol(StringResources.GetCachedString(1276472422), String.Empty, NORRARA.Visual.TiposDados.Texto, True, 0, False, Nothing, False)
      GridResults.SetCol(StringResources.GetCachedString(1276832220), StrDup(20, StringResources.GetCachedString(1276676439)) & StringResources.GetCachedString(1276641638), NORRARA.Visual.TiposDados.Inteiro, True, 0, False, Nothing, False)
      GridResults.SetCol(StringResources.GetCachedString(1276644508), New String("@"c, 20) & StringResources.GetCachedString(1276641638), NORRARA.Visual.TiposDados.Texto, True, 0, False, Nothing, False)
      GridResults.SetCol(StringResources.GetCachedString(1276672639), String.Empty, NORRARA.Visual.TiposDados.Texto, True, 0, False, Nothing, False)

      GridResults.AllowInsertRemoveRows = False

      'Inicializações do grid
      '------------------------------------------
      GridSummary.AllowMenus = True
      ' The summary grid's menu keys are matched in ExecuteSecondGridMenuAction.
      GridSummary.AddMenu(StringResources.GetCachedString(1276941710), StringResources.GetCachedString(1276472441), String.Empty)
      GridSummary.AddMenu(StringResources.GetCachedString(1276472395), StringResources.GetCachedString(1276472751), String.Empty)
      GridSummary.AddMenuSep()
      GridSummary.AddMenu(StringResources.GetCachedString(1276450503), StringResources.GetCachedString(1276992767), String.Empty)
      GridSummary.AddMenu(StringResources.GetCachedString(1276450336), StringResources.GetCachedString(1276450310), String.Empty)
      GridSummary.AllowInsertRemoveRows = False

      ' The two extra tabs are placed at positions 4 and 5 and ModuleBar is shown only when the
      ' module is enabled; otherwise both tabs and the bar are hidden.
      If AppSession.Session.FeatureFlags.IsModuleEnabled() Then
        'Exibe as abas
        '-----------------------------------------------
        NORRARA.Visual.Forms.ExibeTab(TabControlMain, TabPageMovements, 4)
        NORRARA.Visual.Forms.ExibeTab(TabControlMain, TabPageReturns, 5)

        ModuleBar.Visible = True
      Else
        'Oculta as abas
        '-----------------------------------------------
        NORRARA.Visual.Forms.OcultaTab(TabControlMain, TabPageMovements)
        NORRARA.Visual.Forms.OcultaTab(TabControlMain, TabPageReturns)

        ModuleBar.Visible = False
      End If

      ' Index 0 is selected first so the first tab stays active when no saved tab is restored.
      TabControlMain.SelectedIndex = 0
      FormStateHelpers.RestoreSelectedTab(TabControlMain)

      ' Binds TextBoxCode to ButtonQuickSearch and LinkLabelHelp for general search.
      TextBoxCode.Configura(NORRARA.Visual.TiposDados.Parametro_BuscaGeral, ButtonQuickSearch, LinkLabelHelp, 0, False)
      SetViewState(FormStateHelpers.DialogAction.Clear)

      ' Any saved value whose Val is nonzero checks the box. A missing or non-numeric setting
      ' gives Val = 0 and leaves it unchecked.
      CheckBoxActive.Checked = Not (Val(AppSession.Session.Logger.ReadSetting(Me.Name, StringResources.GetCachedString(1276470844), False)) = 0)

      ' Restores saved field values after every default above has been applied.
      FormStateHelpers.LoadFormFields(Me, String.Empty)

      ' Set last, so a repeat call without forceReload skips all of the above.
      _isInitialized = True
    End If
  End Sub

#End Region

#Region "Rotinas Internas do Formulário"

  Private Sub OnGridDoubleClick(row As Integer, col As Short, ByRef cancel As Boolean)
    ' Ignores the event's row and column and uses GridResults.Row with column 11. The column check
    ' in the handler therefore passes whenever a row is selected, and the default command is the
    ' first menu key.
    ExecuteGridMenuAction(GridResults.Row, 11, StringResources.GetCachedString(1276646325))
  End Sub

  Private Sub OnSecondGridDoubleClick(row As Integer, col As Short, checked As Boolean)
    ' Uses GridSummary.Row with column 1 and runs the summary grid's first menu command.
    ExecuteSecondGridMenuAction(GridSummary.Row, 1, StringResources.GetCachedString(1276472441))
  End Sub

  Private Sub ExecuteGridMenuAction(row As Integer, col As Integer, command As String)
    Dim action As String

    'Trata os dados
    '-----------------------------
    action = LCase(Trim(command))

    ' The command is trimmed and lower-cased before matching. A key matches only when its resource
    ' text equals that trimmed, lowercase form.
    Select Case action
      Case StringResources.GetCachedString(1276646325)
        ' The other form is filled only when ShowOrActivateForm returns True and both the row and
        ' the column are non-negative. Column 0 of the row is copied.
        If FormStateHelpers.ShowOrActivateForm(My.Forms.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.Normal, DialogResult.None) AndAlso (row >= 0 And col >= 0) Then
          'Exibe o produto
          '-----------------------------
          My.Forms.ProductForm.PhoneBox.Text = GridResults.TextMatrix(row, 0)
        End If

      Case StringResources.GetCachedString(1276673354)
        ' The code is copied even when no row is selected. With a row, column 0 also goes into
        ' CodeBox and the form switches to its second tab (index 1).
        If FormStateHelpers.ShowOrActivateForm(My.Forms.ItemEntryForm, False, False, True, True, StringResources.GetCachedString(1276646392), DialogMode.Normal, DialogResult.None) Then
          My.Forms.ItemEntryForm.ItemCodeBox.Text = TextBoxCode.Text

          If row >= 0 And col >= 0 Then
            'Exibe o produto
            '-----------------------------
            My.Forms.ItemEntryForm.CodeBox.Text = GridResults.TextMatrix(row, 0)
            My.Forms.ItemEntryForm.MainTabs.SelectedIndex = 1
          End If
        End If

      Case StringResources.GetCachedString(1276992767)
        GridResults.FindText(False, String.Empty)

      Case StringResources.GetCachedString(1276450310)
        GridResults.FindText(True, String.Empty)
    End Select
  End Sub

  Private Sub ExecuteSecondGridMenuAction(row As Integer, col As Integer, command As String)
    Dim action As String

    'Trata os dados
    '-----------------------------
    action = LCase(Trim(command))

    Select Case action
      Case StringResources.GetCachedString(1276472441)
        ' Opens TaskForm and copies column 1 of the selected summary row into CodeBox.
        If FormStateHelpers.ShowOrActivateForm(My.Forms.TaskForm, False, False, True, True, StringResources.GetCachedString(1276644173), DialogMode.Normal, DialogResult.None) AndAlso (row >= 0 And col >= 0) Then
          My.Forms.TaskForm.CodeBox.Text = GridSummary.TextMatrix(row, 1)
        End If

      Case StringResources.GetCachedString(1276472751)
        ' Starts a new record in TaskForm, clears its code first, then pre-fills the owner from a
        ' stored setting and the secondary code from TextBoxCode.
        If FormStateHelpers.ShowOrActivateForm(My.Forms.TaskForm, False, False, True, True, StringResources.GetCachedString(1276644173), DialogMode.Normal, DialogResult.None) AndAlso (row >= 0 And col >= 0) Then
          My.Forms.TaskForm.CodeBox.Text = String.Empty
          My.Forms.TaskForm.NewRecord(Nothing, Nothing)

          My.Forms.TaskForm.OwnerCodeBox.Text = AppSession.Session.Logger.ReadSetting(StringResources.GetCachedString(1276682548))
          ' Val normalizes the code, so "0012" becomes "12".
          My.Forms.TaskForm.SecondaryCodeBox.Text = CStr(Val(TextBoxCode.Text))
          ' Index 3 requires TaskTypeCombo to hold at least four items.
          My.Forms.TaskForm.TaskTypeCombo.SelectedIndex = 3
          My.Forms.TaskForm.NewRecordCheck.Checked = True
          My.Forms.TaskForm.DeleteRecordCheck.Checked = False

          With My.Forms.TaskForm
            NORRARA.Visual.Forms.Foco(.TitleBox, True, True)
          End With
        End If

      Case StringResources.GetCachedString(1276992767)
        GridSummary.FindText(False, String.Empty)

      Case StringResources.GetCachedString(1276450310)
        GridSummary.FindText(True, String.Empty)
    End Select
  End Sub

  Public Sub OnLinkLabelClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
    If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.Normal, DialogResult.None) Then
      My.Forms.RecordEditorForm5.SearchCodeBox.Text = TextBoxCode.Text
    End If
  End Sub

  ''' <summary>
  ''' Validates the code through four checks in order: the code is nonzero, the record exists, one
  ''' field reads 1 and another field does not read 1. Each failure shows a message, refocuses
  ''' TextBoxCode and exits before the form is disabled. For example, "abc" gives Val = 0 and stops
  ''' at the first check.
  ''' </summary>
  Public Sub RunSearch()
    'Desabilita emissão até que a rotina processe
    '--------------------------------------------------------------------
    SetViewState(FormStateHelpers.DialogAction.Clear)

    'Produto selecionado ?
    '------------------------------------------
    If Val(TextBoxCode.Text) = 0 Then
      'Exibe mensagem sobre o ocorrido
      '------------------------------------------
      NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276472764), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, String.Empty)

      'Coloca foco no campo do produto
      '------------------------------------------
      NORRARA.Visual.Forms.Foco(TextBoxCode, True, True)
      Exit Sub
    End If

    'Valida o cadastro do produto 
    '--------------------------------
    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(TextBoxCode.Text), True, StringResources.GetCachedString(1276682617)) Then
      'Exibe mensagem sobre o ocorrido
      '------------------------------------------
      NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277005273), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, String.Empty)

      'Coloca foco no campo do produto
      '------------------------------------------
      NORRARA.Visual.Forms.Foco(TextBoxCode, True, True)
      Exit Sub
    End If

    ' The read field must equal 1 to continue; any other value, including a blank read through
    ' Val, stops here.
    If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276838451), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(TextBoxCode.Text), False)) <> 1 Then
      'Exibe mensagem sobre o ocorrido
      '------------------------------------------
      NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276472805), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, String.Empty)

      'Coloca foco no campo do produto
      '------------------------------------------
      NORRARA.Visual.Forms.Foco(TextBoxCode, True, True)
      Exit Sub
    End If

    ' The opposite rule: a value of exactly 1 in this field stops the search.
    If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276363639), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(TextBoxCode.Text), False)) = 1 Then
      'Exibe mensagem sobre o ocorrido
      '------------------------------------------
      NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276472785), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, String.Empty)

      'Coloca foco no campo do produto
      '------------------------------------------
      NORRARA.Visual.Forms.Foco(TextBoxCode, True, True)
      Exit Sub
    End If

    Me.Enabled = False
    SetViewState(FormStateHelpers.DialogAction.Busy)

    'Exibe mensagem de espera
    '--------------------------------------------------------------------
    AppSession.ProgressPopup.Show(7, String.Empty, String.Empty, True, True)

    ' The 7 passed to Show matches the seven stages here, each followed by one Update(-1, ...).
    ' Adding or removing a stage means changing that count.
    LoadRecord()
    AppSession.ProgressPopup.Update(-1, String.Empty, False)

    ' Fills GridResults as described in LoadGridRows, with its own row-count popup through Show2
    ' and Hide2.
    LoadGridRows()
    AppSession.ProgressPopup.Update(-1, String.Empty, False)

    FillResultsGrid()
    AppSession.ProgressPopup.Update(-1, String.Empty, False)

    LoadSummaryRows()
    AppSession.ProgressPopup.Update(-1, String.Empty, False)

    ApplyCodeFilter()
    AppSession.ProgressPopup.Update(-1, String.Empty, False)

    PrintReport()
    AppSession.ProgressPopup.Update(-1, String.Empty, False)

    LoadData()
    AppSession.ProgressPopup.Update(-1, String.Empty, False)

    'Limpa mensagem de espera
    '------------------------------------------
    AppSession.ProgressPopup.Hide(True)

    'Ajusta a posição do grid
    '-----------------------------------
    If GridResults.Rows > 0 Then GridResults.Row = 0

    'Libera o formulário para uso
    '--------------------------------------------------------------------
    Me.Enabled = True
    ' Restores the ready state set to Clear at the start of RunSearch.
    SetViewState(FormStateHelpers.DialogAction.Ready)

    ' Brings the form forward again, since the other forms opened from here may sit on top.
    Me.BringToFront()
  End Sub

#End Region

End Class
