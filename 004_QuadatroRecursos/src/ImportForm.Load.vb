' Edits one numbered record in a form made of header fields, a source-table combo and an item
' grid, and can print it as a graphic or text report. Initialize configures the grid columns,
' lookup fields and timers, and sets _isBusy so later calls do nothing unless forced. Typing a
' number in FilterBox fires a timer that runs LoadRecord. LoadRecord fills the fields from the
' record or from defaults, loads the grid rows and then recomputes the totals. While it runs,
' _isDirty is True, which makes ComputeTotals and the grid refresh in LoadOwnerDetails skip their
' work until LoadRecord clears the flag.
#Region " Imports "

Imports NORRARA
Imports NORRARA.Dados
Imports NORRARA.Visual
Imports NORRARA.Visual.Forms
Imports NORRARA.Geral
Imports NORRARA.Validacoes
Imports NORRARA.Arquivos
Imports NORRARA.Numeros

#End Region

Partial Public NotInheritable Class ImportForm
    Inherits Form

#Region " Inicialização "

    Public Sub Initialize(Optional ByVal vrForcar As Boolean = False)

        ' Como essa funcao pode ser chamada mais de uma vez, pois ela eh publica (pode ser chamada de qualquer ponto do sistema), devemos validar se ja houve inicializacao
        If vrForcar = False Then
            ' Once initialization has finished, repeated calls stop here; passing vrForcar as True
            ' runs the whole setup again.
            If _isBusy = True Then Exit Sub
        End If

        ' Tratamento para Impressao
        StatusFlag.Start(New Control() {FilterBox})
        ' Both the preview button and the direct-print button are enabled for printing; their
        ' Click handlers are PrintReport and PrintReportToPrinter.
        PreviewButton.PermiteImprimir(True)
        PrintButton.PermiteImprimir(True)

        ' Tabelas de origem
        MontaListaColecao(SourceTableCombo, AccountingRules.GetSourceTables(), False, StringResources.GetCachedString(1276644933))

        ' Flex's
        ItemGrid.AllowMenus = True
        ' Adds three context-menu entries, each with a caption and a second cached string.
        ItemGrid.AddMenu(StringResources.GetCachedString(1277080472), StringResources.GetCachedString(1276646325), String.Empty)
        ItemGrid.AddMenu(StringResources.GetCachedString(1277130368), StringResources.GetCachedString(1276646001), String.Empty)
        ItemGrid.AddMenu(StringResources.GetCachedString(1276122752), StringResources.GetCachedString(1276673354), String.Empty)

        ' The order of these SetCol calls fixes the column positions that LoadRecord and
        ' ComputeTotals later address by number, so inserting or reordering a column shifts every
        ' index used below.
        ItemGrid.SetCol(StringResources.GetCachedString(1276847158), StringResources.GetCachedString(1276834912), TiposDados.TextoSimNao, False, 0, True, Nothing, False)
        ' The mask is a run of "@" characters followed by a cached suffix; the run is 60 here, 40
        ' and 20 in later columns.
        ItemGrid.SetCol(StringResources.GetCachedString(1277130340), New String("@"c, 60) & StringResources.GetCachedString(1276641638), TiposDados.TextoSemAcentos, True, 0, False, Nothing, False)
        ItemGrid.SetCol(StringResources.GetCachedString(1276648922), New String("@"c, 40) & StringResources.GetCachedString(1276641638), TiposDados.TextoSemAcentos, False, 0, False, Nothing, False)
        ItemGrid.SetCol(StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276844944), TiposDados.TextoSemAcentos, True, 0, False, Nothing, False)
        ItemGrid.SetCol(StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1277018343) & ReportHelper.BuildPaddedUnitText(False, True), TiposDados.Numero, False, 0, False, Nothing, False)
        ItemGrid.SetCol(StringResources.GetCachedString(1277130315), StringResources.GetCachedString(1277018343) & ReportHelper.BuildPaddedQuantityText(False, True), TiposDados.Numero, False, 0, False, Nothing, False)
        ItemGrid.SetCol(StringResources.GetCachedString(1276849884), StringResources.GetCachedString(1277018343) & ReportHelper.BuildDelimiterText(True), TiposDados.Numero, True, 0, False, Nothing, False)
        ItemGrid.SetCol(StringResources.GetCachedString(1277103812), StringResources.GetCachedString(1277018343) & ReportHelper.BuildRuleText(True), TiposDados.Numero, False, 0, False, Nothing, False)
        ItemGrid.SetCol(StringResources.GetCachedString(1276821868), New String("@"c, 20) & StringResources.GetCachedString(1276641638), TiposDados.TextoSemAcentos, True, 0, False, Nothing, False)
        ' StrDup with a string argument repeats only its first character, so this builds 20 copies
        ' of that character before the suffix.
        ItemGrid.SetCol(StringResources.GetCachedString(1276832220), StrDup(20, StringResources.GetCachedString(1276676439)) & StringResources.GetCachedString(1276641638), TiposDados.TextoSemAcentos, True, 0, False, Nothing, False)
        ItemGrid.SetCol(StringResources.GetCachedString(1276644508), New String("@"c, 20) & StringResources.GetCachedString(1276641638), TiposDados.TextoSemAcentos, True, 0, False, Nothing, False)
        ItemGrid.SetCol(StringResources.GetCachedString(1277130644), StringResources.GetCachedString(1276680976), TiposDados.TextoLivre, False, 0, True, Nothing, False)

        ' Rows can be inserted and removed by the user, so ComputeTotals cannot assume a fixed row
        ' count.
        ItemGrid.AllowInsertRemoveRows = True

        ' Abas
        MainTabs.SelectedIndex = 0
        ' Index 0 is set before RestoreSelectedTab runs, so the first tab is the starting point it
        ' works from.
        FormStateHelpers.RestoreSelectedTab(MainTabs)

        ' Campos com Lupa
        FilterBox.Configura(TiposDados.Intervalo01, SearchButton, Nothing, 0, False)
        ' The timer raises TextChangedTimer, which ReloadRecord handles, so typing a number here
        ' reloads the record after a pause (500 is passed here) instead of on each keystroke.
        FilterBox.AtivaTimer(500)

        ' FilterText is configured with no lookup button and no link.
        FilterText.Configura(TiposDados.TextoSimNao, Nothing, Nothing, 0, False)

        ' SearchBox also reacts immediately through its TextChanged handler, LoadOwnerDetails, in
        ' addition to this timer.
        SearchBox.Configura(TiposDados.Intervalo01, TagLookupButton, SearchLink, 0, False)
        SearchBox.AtivaTimer(500)

        ' Each lookup field is paired with a button and a link; OwnerLink, SearchLink and
        ' ReportLink are handled by OpenFirstLookup, OpenSecondLookup and OpenThirdLookup.
        FilterCodeText.Configura(TiposDados.Intervalo01, FilterLookupButton, OwnerLink, 0, False)
        LookupText.Configura(TiposDados.Intervalo01, LookupButton, ReportLink, 0, False)
        NameText.Configura(TiposDados.Intervalo01, QuickSearchButton, HelpLink, 0, False)

        ' Valores
        OwnerText.Configura(TiposDados.Numero, Nothing, Nothing, 0, False)
        ' These three numeric fields are not recomputed by ComputeTotals; their values are added
        ' into the grand total it writes to PhoneText.
        RegistryText.Configura(TiposDados.Numero, Nothing, Nothing, 0, False)
        DocumentText.Configura(TiposDados.Numero, Nothing, Nothing, 0, False)

        ' Gera o novo codigo
        GenerateNewCode(Nothing, Nothing)

        ' Não permite que seja inicializado várias vezes
        _isBusy = True

    End Sub

#End Region

#Region " Rotinas de Localizações "

    ' Abre a janela de consulta e devolve o codigo informado
    Public Sub OpenFirstLookup(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles OwnerLink.LinkClicked

        ' Only when the helper reports success is the current code pushed into the opened form's
        ' code box.
        If FormStateHelpers.ShowOrActivateForm(My.Forms.CustomerForm2, False, False, True, True, StringResources.GetCachedString(1276645522), DialogMode.Normal, DialogResult.None) Then
            My.Forms.CustomerForm2.CodeText.Text = FilterCodeText.Text
        End If

    End Sub

    ' Abre a janela de consulta e devolve o codigo informado
    Public Sub OpenSecondLookup(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles SearchLink.LinkClicked

        ' Passes the SearchBox value into the NumberText field of the opened form.
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.Normal, DialogResult.None) Then
            My.Forms.RecordEditorForm5.NumberText.Text = SearchBox.Text
        End If

    End Sub

    ' Abre a janela de consulta e devolve o codigo informado
    Public Sub OpenThirdLookup(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles ReportLink.LinkClicked

        ' Passes the LookupText value into the CodeBox field of the opened form.
        If FormStateHelpers.ShowOrActivateForm(My.Forms.CustomerForm, False, False, True, True, StringResources.GetCachedString(1276645901), DialogMode.Normal, DialogResult.None) Then
            My.Forms.CustomerForm.CodeBox.Text = LookupText.Text
        End If

    End Sub

    ' Atualiza a descricao
    Private Sub UpdateDescription(ByVal sender As Object, ByVal e As EventArgs) Handles FilterCodeText.TextChanged

        ' Val drops any non-numeric tail before the code is joined to the criteria, so "12abc"
        ' queries with 12 and an empty box queries with 0.
        ObservationText.Text = AppSession.GetDatabase.TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & CStr(Val(FilterCodeText.Text)), False)

    End Sub

#End Region

#Region " Rotinas  "

    ''' <summary>
    ''' Timer target for FilterBox; LoadRecord reloads the record for the number now in FilterBox.
    ''' </summary>
    Private Sub ReloadRecord() Handles FilterBox.TextChangedTimer
        LoadRecord()
    End Sub

    ' Coloca as informações na tela
    Public Sub LoadRecord()

        ' Executa o SQL
        Dim rs As Recordset = Nothing
        Dim lIndex As Integer
        Dim strCodigo As String
        Dim iTabela As Integer

        ' Validação
        If DisabledCheck.Checked = True Then Exit Sub

        ' Disables the whole form during the load so the user cannot edit fields while they are
        ' being overwritten.
        Enabled = False
        StatusFlag.Disabled = True

        ' Indica que as informações estão sendo carregadas
        _isDirty = True

        '-------------------------------------------------------------
        ' Pega os Dados do Registro
        Dim seDados As BaseDadosX = AppSession.GetDatabase
        ' The record number is read through Val, so an empty or non-numeric FilterBox queries
        ' number 0.
        Dim stStr As String = StringResources.GetCachedString(1276122871) & CStr(Val(FilterBox.Text))

        ' A positive row count means the record exists and its fields are copied in; otherwise the
        ' new-record branch fills in defaults.
        If seDados.TBExecutaSql(stStr, rs, String.Empty, True, String.Empty, False) > 0 Then

            ' Atribui
            ReferenceText.Text = rs.Value(StringResources.GetCachedString(1276644303))
            EntryDate.Value = rs.ValueDate(StringResources.GetCachedString(1276822729))
            FilterText.Text = rs.Value(StringResources.GetCachedString(1276848371))
            StartDate.Value = rs.ValueDate(StringResources.GetCachedString(1276824631))
            ' Assigning this text raises TextChanged, so UpdateDescription refreshes
            ' ObservationText here.
            FilterCodeText.Text = rs.Value(StringResources.GetCachedString(1276682548))
            ' Changing SearchBox runs LoadOwnerDetails, which overwrites NameText, LookupText and
            ' the combo. The three assignments that follow put the record's own values back, so
            ' this order must be kept.
            SearchBox.Text = rs.Value(StringResources.GetCachedString(1276685264))
            NameText.Text = rs.Value(StringResources.GetCachedString(1276698553))
            LookupText.Text = rs.Value(StringResources.GetCachedString(1276685597))

            ' Passing the stored value through Val and CStr normalizes it, so "05" is looked up as
            ' "5".
            SourceTableCombo.SelectedIndex = LocalizaItemCombo(SourceTableCombo, CStr(Val(rs.Value(StringResources.GetCachedString(1276848566)))), True, True, -1)

            ' Valores
            DocumentText.Text = ReportHelper.FormatTwoDecimals(rs.Value(StringResources.GetCachedString(1276852153)), String.Empty)
            RegistryText.Text = ReportHelper.FormatTwoDecimals(rs.Value(StringResources.GetCachedString(1276852110)), String.Empty)
            OwnerText.Text = ReportHelper.FormatTwoDecimals(rs.Value(StringResources.GetCachedString(1276852194)), String.Empty)
            ' The state, city, zip, street, e-mail and phone values loaded here are replaced by
            ' ComputeTotals at the end of LoadRecord. Only DocumentText, RegistryText and
            ' OwnerText keep their stored values.
            StateText.Text = ReportHelper.FormatTwoDecimals(rs.Value(StringResources.GetCachedString(1277124150)), String.Empty)
            CityText.Text = ReportHelper.FormatTwoDecimals(rs.Value(StringResources.GetCachedString(1276119412)), String.Empty)
            ZipText.Text = ReportHelper.FormatTwoDecimals(rs.Value(StringResources.GetCachedString(1276119368)), String.Empty)
            StreetText.Text = ReportHelper.FormatTwoDecimals(rs.Value(StringResources.GetCachedString(1276119388)), String.Empty)
            EmailText.Text = ReportHelper.FormatTwoDecimals(rs.Value(StringResources.GetCachedString(1277124201)), String.Empty)
            PhoneText.Text = ReportHelper.FormatTwoDecimals(rs.Value(StringResources.GetCachedString(1276893796)), String.Empty)
            SearchText.Text = PhoneText.Text

            ' Any non-zero stored value, such as 1 or -1, checks the box; an empty field gives Val
            ' 0 and leaves it unchecked.
            ActiveCheck.Checked = Val(rs.Value(StringResources.GetCachedString(1276119324))) <> 0

            ' The handler is called directly because assigning a Checked value equal to the
            ' current one raises no change event.
            OnCheckChanged(ActiveCheck, New EventArgs)

            DatePicker.Value = rs.ValueDate(StringResources.GetCachedString(1276119310))

            NoteText.Text = rs.Value(StringResources.GetCachedString(1276879526))

            ' Atualiza as Flags do Documento
            StatusFlag.Signal(InfoFlag.Flags.Gravado)

        Else

            ' A new record starts dated today.
            EntryDate.Value = Today
            StartDate.Value = Today
            ' The reference text is read from a table and trimmed.
            ReferenceText.Text = Trim(AppSession.GetDatabase.TBLerCampoTabela(StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276122667), False))
            FilterText.Text = String.Empty
            ' A new record reuses the last value the session logger holds for this field key, the
            ' same key the found-record branch reads into FilterCodeText.
            FilterCodeText.Text = AppSession.Session.Logger.GetLastValue(StringResources.GetCachedString(1276682548))
            SearchBox.Text = String.Empty
            NameText.Text = String.Empty
            LookupText.Text = String.Empty

            ' The combo falls back to its first item.
            SourceTableCombo.SelectedIndex = 0

            ' Valores
            DocumentText.Text = ReportHelper.FormatTwoDecimals(StringResources.GetCachedString(1276648305), String.Empty)
            RegistryText.Text = ReportHelper.FormatTwoDecimals(StringResources.GetCachedString(1276648305), String.Empty)
            OwnerText.Text = ReportHelper.FormatTwoDecimals(StringResources.GetCachedString(1276648305), String.Empty)
            StateText.Text = ReportHelper.FormatTwoDecimals(StringResources.GetCachedString(1276648305), String.Empty)
            CityText.Text = ReportHelper.FormatTwoDecimals(StringResources.GetCachedString(1276648305), String.Empty)
            ZipText.Text = ReportHelper.FormatTwoDecimals(StringResources.GetCachedString(1276648305), String.Empty)
            StreetText.Text = ReportHelper.FormatTwoDecimals(StringResources.GetCachedString(1276648305), String.Empty)
            EmailText.Text = ReportHelper.FormatTwoDecimals(StringResources.GetCachedString(1276648305), String.Empty)
            PhoneText.Text = ReportHelper.FormatTwoDecimals(StringResources.GetCachedString(1276648305), String.Empty)
            SearchText.Text = PhoneText.Text

            ActiveCheck.Checked = False
            OnCheckChanged(ActiveCheck, New EventArgs)

            ' Unlike EntryDate and StartDate, DatePicker gets this fixed literal date instead of
            ' Today.
            DatePicker.Value = #1/1/1753#

            NoteText.Text = StringResources.GetCachedString(1276122624)

            ' Atualiza as Flags do Documento
            StatusFlag.Signal(InfoFlag.Flags.Novo)

        End If

        '-------------------------------------------------------------
        ' Pega os Itens
        ItemGrid.AddSql(AppSession.GetDatabase, StringResources.GetCachedString(1276122639) & CStr(Val(FilterBox.Text)) & StringResources.GetCachedString(1276122244), False, True, False)

        ' Não redesenha o Grid, até que tudo seja completado
        ItemGrid.AutoRedraw = False

        ' The table number is parsed once from SearchBox, so every row in the loop is looked up
        ' against the same table.
        iTabela = CInt(Val(SearchBox.Text))

        ' With no rows the loop body never runs.
        For lIndex = 0 To ItemGrid.Rows - 1

            ' Column 0 holds the item code used as the lookup key.
            strCodigo = ItemGrid.TextMatrix(lIndex, 0)

            ' Column 10 is filled per row with the field read for this code from table iTabela.
            ItemGrid.SetValue(lIndex, 10, AccountingRules.ReadTableField(strCodigo, iTabela))

            ' Column 11 arrives as a numeric code and is replaced with its label; for example,
            ' text "2" becomes Val 2, then Short 2, then the StatusCode label.
            ItemGrid.SetValue(lIndex, 11, StatusCatalog.StatusLabel(CType(CShort(Val(ItemGrid.TextMatrix(lIndex, 11))), StatusCode)))

        Next

        ' Redesenha o Grid
        ItemGrid.AutoRedraw = True

        ' Cleared before ComputeTotals, which exits at once while _isDirty is True.
        _isDirty = False

        ' Atualiza os totais
        ComputeTotals()

        ' A current row is selected only when there is at least one row.
        If ItemGrid.Rows > 0 Then
            ItemGrid.Row = 0
        End If

        ' Input and the status flag come back only after the grid and the totals are in place.
        Enabled = True
        StatusFlag.Disabled = False

    End Sub

    ' Destaca o campo de observacao, conforme o texto
    Private Sub HighlightStatusText(ByVal sender As Object, ByVal e As EventArgs) Handles NoteText.TextChanged

        ' The comparison ignores case. The first two texts are tested first, so the note turns
        ' yellow when it holds one of them together with the third text.
        If InStr(1, NoteText.Text, StringResources.GetCachedString(1276122363), CompareMethod.Text) > 0 Or InStr(1, NoteText.Text, StringResources.GetCachedString(1276122309), CompareMethod.Text) > 0 Then
            NoteText.BackColor = Color.Yellow
        ElseIf InStr(1, NoteText.Text, StringResources.GetCachedString(1277108690), CompareMethod.Text) > 0 Then
            ' Red appears only when neither yellow text is present.
            NoteText.BackColor = Color.Red
        Else
            ' Any other text restores the default control color.
            NoteText.BackColor = SystemColors.Control
        End If

    End Sub

    ' Atualiza as informações conforme o codigo digitado
    Private Sub LoadOwnerDetails(ByVal sender As Object, ByVal e As EventArgs) Handles SearchBox.TextChanged

        Dim Rs As Recordset = Nothing

        ' Pega as informações sobre o codigo digitado
        With AppSession.GetDatabase
            ' A positive row count means the number in SearchBox matched a row; Val turns empty
            ' input into 0.
            If .TBExecutaSql(StringResources.GetCachedString(1276122324) & CStr(Val(SearchBox.Text)), Rs, String.Empty, True, String.Empty, False) > 0 Then
                DescriptionText.Text = Rs.Value(StringResources.GetCachedString(1276645214))
                LookupText.Text = Rs.Value(StringResources.GetCachedString(1276685597))
                NameText.Text = Rs.Value(StringResources.GetCachedString(1276698553))
                ' The combo is positioned from a different field than the one LoadRecord uses.
                SourceTableCombo.SelectedIndex = LocalizaItemCombo(SourceTableCombo, CStr(Val(Rs.Value(StringResources.GetCachedString(1277120983)))), True, True, -1)
            Else
                ' With no match only the description and the combo are reset; LookupText and
                ' NameText keep their previous contents.
                DescriptionText.Text = String.Empty
                SourceTableCombo.SelectedIndex = 0
            End If
        End With

        ' Recalcula as linhas
        RecalculateRows(-1)

        ' Atualiza a Grid, conforme a tabela
        If _isDirty = False Then
            ' Skipped while LoadRecord is running, because LoadRecord fills column 10 itself in
            ' its row loop.
            FormStateHelpers.FillGridColumnFromField(ItemGrid, CInt(Val(SearchBox.Text)), 10, 0)
        End If

        Rs = Nothing

    End Sub

    ' Calcula os totais de quantidade, sujeira e desconto
    Private Sub ComputeTotals()

        Dim lIndex As Short

        Dim QuantidadeDoItem As Double
        Dim ValorSujeira As Double
        Dim QtdEstoque As Double
        Dim QtdCliente As Double
        Dim ValorSujeiraItemTotal As Double
        Dim ValorSujeiraItem As Double
        Dim PesoComSujeira As Double
        Dim QtdTotal As Double
        Dim DescontoTotal As Double
        Dim ItemCodigo As String
        Dim QuantidadeFaturada As Double
        Dim errovalor As Boolean

        ' Totals are not computed during LoadRecord; LoadRecord calls this method again after
        ' clearing _isDirty.
        If _isDirty = True Then Exit Sub

        QtdTotal = 0
        QtdEstoque = 0
        QtdCliente = 0
        ValorSujeira = 0
        DescontoTotal = 0

        ' Pega os dados da Grid
        For lIndex = 0 To ItemGrid.Rows - 1

            ' Validação. Os itens do tipo 3 não entram no total
            If Val(ItemGrid.TextMatrix(lIndex, 9)) <> 3 Then

                ' Dados do Item
                QuantidadeDoItem = ValEx(ItemGrid.TextMatrix(lIndex, 7), TiposNumerosValEx.Normal)
                ' Column 7 is the quantity and column 8 a percentage, passed as 100 minus that
                ' value. The result feeds the discount: with a result of 45 and column 8 at 10,
                ' the discount total grows by 45 × 0.10 = 4.5.
                QuantidadeFaturada = CalculaBasePercentual(100 - ValEx(ItemGrid.TextMatrix(lIndex, 8), TiposNumerosValEx.Normal), QuantidadeDoItem)

                ' The code is trimmed before being used in the lookup below.
                ItemCodigo = Trim(ItemGrid.TextMatrix(lIndex, 0))

                ' Verifica se o Item é do Cliente ou de Estoque
                If Val(AppSession.GetDatabase.TBLerCampoTabela(StringResources.GetCachedString(1276843665), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Replace(ItemCodigo, "'", "''") & StringResources.GetCachedString(1276645316), False)) = 0 Then

                    ' If the table field reads as 0, or as empty text (Val gives 0), the item
                    ' counts as a customer item. The code's quotes are doubled for the SQL
                    ' literal, so O'B is sent as O''B.
                    QtdCliente += QuantidadeDoItem

                Else ' Item de estoque

                    ' Stock items also get the dirt calculation when column 12 has a value.
                    QtdEstoque += QuantidadeDoItem

                    ' Verifica se tem sujeira manual
                    If ItemGrid.TextMatrix(lIndex, 12) <> "" Then

                        ' Both values are reset for each row so a previous row's dirt cannot carry
                        ' over.
                        ValorSujeiraItemTotal = 0
                        ValorSujeiraItem = 0

                        ' When the flag is set for the number in SearchBox, the dirt value stays
                        ' zero.
                        If FiscalItemRules.IsFlagSetForItem(CInt(Val(SearchBox.Text))) Then

                            ValorSujeiraItemTotal = 0
                            ValorSujeiraItem = 0

                        Else

                            ' The branch below depends on the value errovalor holds after this
                            ' call.
                            ValorSujeiraItemTotal = FiscalItemRules.GetPreviousBalance(ItemGrid.TextMatrix(lIndex, 12), String.Empty, 0, False, errovalor)

                            If errovalor Then

                                ' When errovalor is set, dirt is column 5 times the total, rounded
                                ' to two decimals; for example, 2 × 1.234 = 2.468 becomes 2.47.
                                ValorSujeiraItem = Math.Round(ValEx(ItemGrid.TextMatrix(lIndex, 5), TiposNumerosValEx.Normal) * ValorSujeiraItemTotal, 2)

                            Else

                                ' Otherwise a per-item value is resolved, with 100 passed as the
                                ' default.
                                PesoComSujeira = FiscalItemRules.ResolveDefaultValue(ItemCodigo, 100)

                                ' That value is applied to the item quantity, and the result is
                                ' then applied to the balance on the next step.
                                PesoComSujeira = CalculaPercentual(QuantidadeDoItem, PesoComSujeira, False, False)

                                ValorSujeiraItem = CalculaPercentual(PesoComSujeira, ValorSujeiraItemTotal, False, False)

                            End If

                        End If

                        ' Accumulates only for stock rows that have a column 12 value.
                        ValorSujeira += ValorSujeiraItem

                    End If

                End If

                ' Every counted row adds its quantity here, so QtdTotal equals QtdEstoque plus
                ' QtdCliente.
                QtdTotal += QuantidadeDoItem

                ' calcula o desconto
                DescontoTotal += QuantidadeFaturada * (ValEx(ItemGrid.TextMatrix(lIndex, 8), TiposNumerosValEx.Normal) / 100)

            End If

        Next lIndex

        ' Totais
        ZipText.Text = ReportHelper.FormatTwoDecimals(CStr(QtdEstoque + QtdCliente), String.Empty)
        ' Stock quantity total.
        StateText.Text = ReportHelper.FormatTwoDecimals(CStr(QtdEstoque), String.Empty)
        ' Customer quantity total.
        CityText.Text = ReportHelper.FormatTwoDecimals(CStr(QtdCliente), String.Empty)
        ' Summed discount over all counted rows.
        StreetText.Text = ReportHelper.FormatTwoDecimals(CStr(DescontoTotal), String.Empty)
        ' Summed dirt from the stock rows.
        EmailText.Text = ReportHelper.FormatTwoDecimals(CStr(ValorSujeira), String.Empty)
        ' Grand total is the item quantity plus the three value fields plus dirt: 100 + 5 + 3 + 2
        ' + 1.5 gives 111.5.
        PhoneText.Text = ReportHelper.FormatTwoDecimals(CStr(QtdTotal + ValEx(RegistryText.Text, TiposNumerosValEx.Normal) + ValEx(DocumentText.Text, TiposNumerosValEx.Normal) + ValEx(OwnerText.Text, TiposNumerosValEx.Normal) + ValorSujeira), String.Empty)
        ' SearchText mirrors the grand total.
        SearchText.Text = PhoneText.Text

    End Sub

#End Region

#Region " Impressão "

    ' Imprime o registro
    Private Sub PrintReport(ByVal sender As Object, ByVal e As EventArgs) Handles PreviewButton.Click

        ' Printing stops with a message when no saved record exists for the number in FilterBox.
        If Not AppSession.GetDatabase.TBRegistroExiste(StringResources.GetCachedString(1276924898), StringResources.GetCachedString(1276823411) & CStr(Val(FilterBox.Text)), True, StringResources.GetCachedString(1276682617)) Then
            Geral.MsgBox(StringResources.GetCachedString(1276122112), MsgBoxStyle.Exclamation, String.Empty)
            Exit Sub
        End If

        Dim oRelatorio As ReportBuilder2
        Dim vOpcoes As Object

        ' Extra options are offered only when the grid has rows; otherwise vOpcoes stays Nothing
        ' and both flags remain False.
        If ItemGrid.Rows > 0 Then
            vOpcoes = New String() {StringResources.GetCachedString(1276122218), StringResources.GetCachedString(1276122185)}
        Else
            vOpcoes = Nothing
        End If

        ' Two modes are offered: mode 1 is handled as graphic output and mode 2 as text.
        Dim vModos As String() = {StringResources.GetCachedString(1276122547), StringResources.GetCachedString(1276122526)}
        Dim iModo As Integer
        Dim bOpcao1 As Boolean
        Dim bOpcao2 As Boolean

        ' A result of -1 skips printing altogether.
        iModo = ReportHelper.ShowPrintOptions(vModos, vOpcoes, Name, 0, 0, String.Empty, False)

        If iModo <> -1 Then

            If Not IsNothing(vOpcoes) Then
                ' After the dialog, an option counts as chosen only when its value reads as 1;
                ' NaoNulo guards against a null entry.
                bOpcao1 = Val(NaoNulo(vOpcoes(0), String.Empty, False)) = 1
                bOpcao2 = Val(NaoNulo(vOpcoes(1), String.Empty, False)) = 1
            End If

            oRelatorio = New ReportBuilder2

            ' The preview is opened as text for mode 2 and as graphic for any other mode. A mode
            ' other than 1 or 2 reaches only this call and adds no page.
            ReportHelper.ShowPrintPreview(If(iModo = 2, ModosImpressao.Texto, ModosImpressao.Grafico))

            If iModo = 1 Then

                ReportHelper.ShowPrintPreview(ModosImpressao.Grafico)
                ' The copy count is taken from the number in SearchBox.
                My.Forms.PrintPreviewForm.CopyCount = CInt(Val(SearchBox.Text))
                ' BuildReport is called twice, with False and then True as its second argument;
                ' note that bOpcao2 is passed before bOpcao1.
                My.Forms.PrintPreviewForm.AddPage(oRelatorio.BuildReport(CInt(Val(FilterBox.Text)), False, bOpcao2, bOpcao1), oRelatorio.BuildReport(CInt(Val(FilterBox.Text)), True, bOpcao2, bOpcao1), True, False)
                oRelatorio = Nothing
                ReportHelper.FinishPrintOutput(ModosImpressao.Grafico, True, False, False, String.Empty, False)

            ElseIf iModo = 2 Then

                ReportHelper.ShowPrintPreview(ModosImpressao.Texto)
                My.Forms.PrintPreviewForm.CopyCount = CInt(Val(SearchBox.Text))
                ' Text mode adds one paged report and an empty second part.
                My.Forms.PrintPreviewForm.AddPage(oRelatorio.BuildPagedReport(CInt(Val(FilterBox.Text)), bOpcao2, bOpcao1), String.Empty, True, False)
                oRelatorio = Nothing
                ReportHelper.FinishPrintOutput(ModosImpressao.Texto, True, False, False, String.Empty, False)

            End If

            ' Cleared again so the builder is released whatever mode ran.
            oRelatorio = Nothing

            ' Brings the form back to the front and refocuses it after the preview.
            BringToFront()
            Foco(Me, True, True)

        End If

    End Sub

    ' Imprime direto na impressora
    Private Sub PrintReportToPrinter(ByVal sender As Object, ByVal e As EventArgs) Handles PrintButton.Click

        ' Switches the output to the printer only for this call and sets it back to the screen
        ' afterwards, so a later preview click still shows on screen.
        AppSession.OutputMode = TiposSaida.Impressora
        PrintReport(PrintButton, New EventArgs)
        AppSession.OutputMode = TiposSaida.Tela

    End Sub

#End Region

End Class
