' Builds and handles a popup menu whose chosen item either opens another form with this form's
' filter values or opens a selection dialog filled from this form's grids. The dialog is filled
' from Grid1 with database lookups when the Compras_v2 flag is on, otherwise from GridResults. The
' marked rows are then copied into RecordEditForm4 or SelectionForm. While a dialog is open its
' grid is held in the shared _gridLog field and its ButtonClick and Change events are routed to
' handlers of this class. SaveEntries stores the header fields and, under the flag and a checkbox,
' one record per Grid1 row.
Imports NORRARA.Visual
Imports NORRARA.Dados

Partial Public NotInheritable Class ReportGridForm2
    Inherits System.Windows.Forms.Form

#Region "Campos"

#End Region

#Region "Procedimentos de Eventos"

    ''' <summary>
    ''' Items are added in a fixed order, and the middle group appears only under Compras_v2. Each
    ''' Case below compares against the same cached string passed as the second argument of one
    ''' AddMenu call, so the two must change together. Items added with an empty second argument are
    ''' matched by no Case.
    ''' </summary>
    Private Sub OnPopupMenuClick(sender As Object, e As EventArgs)

        Dim tmp_Menu As New NORRARA.Visual.PopUpMenu()

        tmp_Menu.Title = StringResources.GetCachedString(1276470808)
        tmp_Menu.AddMenu(StringResources.GetCachedString(1276946066), StringResources.GetCachedString(1276655578), False, False, True, True, Nothing)
        tmp_Menu.AddMenu(StringResources.GetCachedString(1276641573), StringResources.GetCachedString(1276938857), False, False, True, True, Nothing)
        tmp_Menu.AddMenu(StringResources.GetCachedString(1276470904), StringResources.GetCachedString(1276644173), False, False, True, True, Nothing)

        If AppSession.Session.FeatureFlags.Compras_v2 Then
            tmp_Menu.AddMenu(StringResources.GetCachedString(1276641573), String.Empty, False, False, True, True, Nothing)
            tmp_Menu.AddMenu(StringResources.GetCachedString(1276470879), StringResources.GetCachedString(1276471175), False, False, True, True, Nothing)
            tmp_Menu.AddMenu(StringResources.GetCachedString(1276471196), StringResources.GetCachedString(1276471238), False, False, True, True, Nothing)
        End If

        tmp_Menu.AddMenu(StringResources.GetCachedString(1276641573), String.Empty, False, False, True, True, Nothing)
        tmp_Menu.AddMenu(StringResources.GetCachedString(1276471260), StringResources.GetCachedString(1276471042), False, False, True, True, Nothing)
        tmp_Menu.AddMenu(StringResources.GetCachedString(1276471060), StringResources.GetCachedString(1276127872), False, False, True, True, Nothing)

        ' The menu is anchored on ButtonClear. The result is lowercased and trimmed before
        ' matching, so a Case hits only when its cached string is already lowercase with no
        ' padding. A result that matches no Case does nothing.
        Dim tmp_ItemMenuClique As String = tmp_Menu.ShowPopupMenu(ButtonClear)

        Select Case LCase(Trim(tmp_ItemMenuClique))

            Case StringResources.GetCachedString(1276471042)
                OpenItemSelection()

            Case StringResources.GetCachedString(1276127872)
                OpenDetailSelection()

            Case StringResources.GetCachedString(1276471175)

                ' This branch and the next differ only in StatusComboBox.SelectedIndex (0 here, 2
                ' there). Both copy this form's code, checkboxes and date into QueryForm8 and only
                ' run when ShowOrActivateForm returns True.
                If FormStateHelpers.ShowOrActivateForm(My.Forms.QueryForm8, False, False, True, True, StringResources.GetCachedString(1276646869), DialogMode.Query, DialogResult.None) Then

                    Dim obj As QueryForm8 = My.Forms.QueryForm8

                    obj.StatusComboBox.SelectedIndex = 0
                    obj.EndCodeTextBox.Text = TextBoxCode.Text
                    obj.ShowDetailsCheck.Checked = grid1_chk_Faturamento.Checked
                    obj.StartDatePicker2.Value = grid1_dtp_Data.Value
                    obj.ActiveCheckBox.Checked = grid1_chk_Reposicao.Checked
                    obj.ExportCheck.Checked = grid1_chk_TrazerBonificacao.Checked
                    obj.ActiveOnlyCheck.Checked = grid1_chk_TrazerMaterialConsumo.Checked
                    obj.IncludeCheckBox.Checked = grid1_chk_GerarDiferenciado.Checked
                    obj.SelectAllCheckBox.Checked = grid1_chk_SugerirSomenteComSaldoFornecedor.Checked
                    ' The search is triggered last, so it runs with the filter values just copied
                    ' in. Clicking earlier would search with the form's previous values.
                    obj.SearchButton.PerformClick()

                End If

            Case StringResources.GetCachedString(1276471238)

                If FormStateHelpers.ShowOrActivateForm(My.Forms.QueryForm8, False, False, True, True, StringResources.GetCachedString(1276646869), DialogMode.Query, DialogResult.None) Then

                    Dim obj As QueryForm8 = My.Forms.QueryForm8

                    obj.StatusComboBox.SelectedIndex = 2
                    obj.EndCodeTextBox.Text = TextBoxCode.Text
                    obj.ShowDetailsCheck.Checked = grid1_chk_Faturamento.Checked
                    obj.StartDatePicker2.Value = grid1_dtp_Data.Value
                    obj.ActiveCheckBox.Checked = grid1_chk_Reposicao.Checked
                    obj.ExportCheck.Checked = grid1_chk_TrazerBonificacao.Checked
                    obj.ActiveOnlyCheck.Checked = grid1_chk_TrazerMaterialConsumo.Checked
                    obj.IncludeCheckBox.Checked = grid1_chk_GerarDiferenciado.Checked
                    obj.SelectAllCheckBox.Checked = grid1_chk_SugerirSomenteComSaldoFornecedor.Checked
                    obj.SearchButton.PerformClick()

                End If

            Case StringResources.GetCachedString(1276655578)

                ' Initialize(True) runs before the properties are set. Code receives
                ' CInt(Val(...)), so "12abc" becomes 12 and an empty box becomes 0. The dialog is
                ' modal, with this form as owner.
                My.Forms.InquiryForm.Initialize(True)
                My.Forms.InquiryForm.Code.Text = CInt(Val(TextBoxCode.Text))
                My.Forms.InquiryForm.ShowAll = False
                My.Forms.InquiryForm.Caption = StringResources.GetCachedString(1276684804)
                My.Forms.InquiryForm.Filter = String.Empty
                My.Forms.InquiryForm.Detail = String.Empty
                My.Forms.InquiryForm.ShowDialog(Me)

            Case StringResources.GetCachedString(1276644173)

                ' The filters are reset only when ShowOrActivateForm returns True.
                If FormStateHelpers.ShowOrActivateForm(My.Forms.CalendarReportForm, False, False, True, True, String.Empty, DialogMode.Normal, DialogResult.None) Then
                    My.Forms.CalendarReportForm.OnResetFilters(Nothing, Nothing)
                End If

        End Select

        tmp_Menu = Nothing
    End Sub
    ''' <summary>
    ''' Fills a modal selection dialog with one row per source row and waits for the user. If rows
    ''' are marked, it opens RecordEditForm4 in new-record mode and appends each marked row there.
    ''' Dialog columns 1 and 3 to 7 are written during the fill and read back at the same indices,
    ''' so their order must stay in step with the SetCol calls.
    ''' </summary>
    Private Sub OpenItemSelection()

        Dim tmp_Selecao As New NORRARA.Visual.Telas.frmSelecionar

        tmp_Selecao.ConfiguraForm(StringResources.GetCachedString(1276471159), StringResources.GetCachedString(1276471126), False, True)
        tmp_Selecao.GridSelecao.SetCol(StringResources.GetCachedString(1276778758), String.Empty, 0, False, 0, True, Nothing, False)
        tmp_Selecao.GridSelecao.SetCol(StringResources.GetCachedString(1276819533), String.Empty, 0, True, 0, False, Nothing, False)
        tmp_Selecao.GridSelecao.SetCol(StringResources.GetCachedString(1276843879), String.Empty, 0, True, 0, False, Nothing, False)
        tmp_Selecao.GridSelecao.SetCol(StringResources.GetCachedString(1276847112), String.Empty, 0, True, 0, False, Nothing, False)
        tmp_Selecao.GridSelecao.SetCol(StringResources.GetCachedString(1277130315), String.Empty, 0, True, 0, False, Nothing, False)
        tmp_Selecao.GridSelecao.SetCol(StringResources.GetCachedString(1276648922), String.Empty, 0, True, 0, False, Nothing, False)

        tmp_Selecao.ObrigarSelecionarUmItem = True

        ' The shared field points at the dialog grid only while the dialog exists. It is set back
        ' to Nothing before disposal.
        _gridLog = tmp_Selecao.GridSelecao

        AddHandler tmp_Selecao.GridSelecao.ButtonClick, AddressOf OnGridDoubleClick
        AddHandler tmp_Selecao.GridSelecao.Change, AddressOf OnSecondGridDoubleClick

        ' The grid is flagged not ready while rows are written and flagged ready again once
        ' filling ends.
        tmp_Selecao.GridSelecao.IsReady = False

        If AppSession.Session.FeatureFlags.Compras_v2 Then

            ' Every Grid1 row yields a dialog row, even when a lookup fails. In that case the
            ' code, brand and application cells stay empty.
            For i As Integer = 0 To Grid1.Rows - 1
                Dim tmp_Row As Integer = tmp_Selecao.GridSelecao.AddRow()

                Dim tmp_Codigo As String = String.Empty
                Dim tmp_Marca As String = String.Empty
                Dim tmp_Aplicacao As String = String.Empty

                ' Sum of the debit and credit cells, e.g. "3" and "2" give 5. It is written to
                ' column 5, which is read back after the dialog as the quantity.
                Dim tmp_Prelista As Double = Val(Grid1.TextMatrix(i, _debitColumn)) + Val(Grid1.TextMatrix(i, _creditColumn))

                ' Taken from the value cell only when grid1_chk_Obs is checked and that cell is
                ' positive, e.g. "12.5" gives 12.5; otherwise 0. The If mixes a string and an
                ' integer, so the result is converted to Double implicitly.
                Dim tmp_Obs As Double = If(grid1_chk_Obs.Checked _
                                                    AndAlso NORRARA.Numeros.ValEx(Grid1.TextMatrix(i, _valueColumn)) > 0, Grid1.TextMatrix(i, _valueColumn), 0)

                Dim tmp_Descricao As String = Grid1.TextMatrix(i, 1)

                ' The lookup uses the row's column 0 and the numeric table code. A blank result
                ' skips all further lookups for this row.
                Dim tmp_Referencia As String = InstallmentData.GetFieldValueByCode(Grid1.TextMatrix(i, 0), CInt(Val(TextBoxCode.Text)))

                If Not String.IsNullOrWhiteSpace(tmp_Referencia) Then

                    ' The two flags passed on are simply whether the debit and credit cells are
                    ' positive. A fixed date and zero complete the call.
                    Dim tmp_ComPis As Boolean = Val(Grid1.TextMatrix(i, _debitColumn)) > 0
                    Dim tmp_ComSt As Boolean = Val(Grid1.TextMatrix(i, _creditColumn)) > 0

                    Dim tmp_Produto As LookupKey() = InstallmentData.BuildInstallmentSchedule(tmp_Referencia, CInt(Val(TextBoxCode.Text)), False, tmp_ComPis, tmp_ComSt, #1/1/1753#, 0)

                    If tmp_Produto IsNot Nothing AndAlso tmp_Produto.Length > 0 Then

                        ' Only the first returned element's Label is used as the code.
                        tmp_Codigo = tmp_Produto(0).Label

                        Dim tmp_Rst As Recordset = Nothing

                        ' Quotes in the code are doubled so it stays inside the SQL string
                        ' literal. A positive return is treated as a row being available to read.
                        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276470406) & Replace(tmp_Codigo, "'", "''") & StringResources.GetCachedString(1276645316), tmp_Rst, String.Empty, True, String.Empty, False) > 0 Then

                            tmp_Marca = tmp_Rst.ValueStr(StringResources.GetCachedString(1276650195))
                            tmp_Aplicacao = tmp_Rst.ValueStr(StringResources.GetCachedString(1277014561))

                            ' The database value is used only when the grid gave nothing positive,
                            ' so a checked, positive grid value takes precedence.
                            If tmp_Obs <= 0 Then
                                tmp_Obs = tmp_Rst.ValueDouble(StringResources.GetCachedString(1276470514), 9)
                            End If

                        End If

                    End If

                End If

                tmp_Selecao.GridSelecao.TextMatrix(tmp_Row, 1) = tmp_Codigo
                tmp_Selecao.GridSelecao.TextMatrix(tmp_Row, 3) = tmp_Marca
                tmp_Selecao.GridSelecao.TextMatrix(tmp_Row, 4) = tmp_Aplicacao
                tmp_Selecao.GridSelecao.TextMatrix(tmp_Row, 5) = CStr(tmp_Prelista)
                tmp_Selecao.GridSelecao.TextMatrix(tmp_Row, 6) = CStr(tmp_Obs)
                tmp_Selecao.GridSelecao.TextMatrix(tmp_Row, 7) = tmp_Descricao
            Next

        Else

            ' Without the flag, GridResults columns 0, 1, 3 and 4 map to dialog columns 1, 3, 4
            ' and 5, and the last two are blank. Writing at index i relies on the dialog grid
            ' starting empty, so the i-th AddRow lands at row i.
            For i As Integer = 0 To GridResults.Rows - 1
                tmp_Selecao.GridSelecao.AddRow()
                tmp_Selecao.GridSelecao.TextMatrix(i, 1) = GridResults.TextMatrix(i, 0)
                tmp_Selecao.GridSelecao.TextMatrix(i, 3) = GridResults.TextMatrix(i, 1)
                tmp_Selecao.GridSelecao.TextMatrix(i, 4) = GridResults.TextMatrix(i, 3)
                tmp_Selecao.GridSelecao.TextMatrix(i, 5) = GridResults.TextMatrix(i, 4)
                tmp_Selecao.GridSelecao.TextMatrix(i, 6) = String.Empty
                tmp_Selecao.GridSelecao.TextMatrix(i, 7) = String.Empty
            Next

        End If

        tmp_Selecao.GridSelecao.IsReady = True

        ' Modal call: the code below runs only after the user closes the dialog.
        tmp_Selecao.ShowDialog()

        ' Rows are copied only when the dialog was confirmed and at least one row is marked.
        If tmp_Selecao.Ok AndAlso tmp_Selecao.TemLinhaMarcada Then

            If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm4, False, False, True, True, StringResources.GetCachedString(1276647384), DialogMode.NewRecord, DialogResult.None) Then

                With My.Forms.RecordEditForm4
                    ' The target is reset before the code is set and rows are appended, so they go
                    ' into a fresh record.
                    .ResetNewCode(Nothing, Nothing)
                    .grid1_txt_Codigo.Text = Me.TextBoxCode.Text

                    For i As Integer = 0 To tmp_Selecao.GridSelecao.Rows - 1
                        If tmp_Selecao.LinhaMarcada(i) Then

                            Dim tmp_Codigo As String = tmp_Selecao.DadosSelecao(i, 1)
                            Dim tmp_Marca As String = tmp_Selecao.DadosSelecao(i, 3)
                            Dim tmp_Aplicacao As String = tmp_Selecao.DadosSelecao(i, 4)
                            Dim tmp_Quantidade As Double = NORRARA.Numeros.ValEx(tmp_Selecao.DadosSelecao(i, 5))
                            Dim tmp_PrecoLista As Double = NORRARA.Numeros.ValEx(tmp_Selecao.DadosSelecao(i, 6))
                            Dim tmp_Descricao As String = tmp_Selecao.DadosSelecao(i, 7)

                            ' Line total is quantity times price, e.g. 5 × 12.5 = 62.5. Column 5
                            ' holds the quantity and column 6 the price.
                            .AppendRow(tmp_Codigo, tmp_Marca, tmp_Aplicacao, tmp_PrecoLista, tmp_Quantidade, tmp_Quantidade * tmp_PrecoLista, 0, tmp_Descricao)
                        End If
                    Next

                End With

            End If

        End If

        If AppSession.Session.FeatureFlags.Compras_v2 Then
            RemoveHandler tmp_Selecao.GridSelecao.ButtonClick, AddressOf OnGridDoubleClick
            RemoveHandler tmp_Selecao.GridSelecao.Change, AddressOf OnSecondGridDoubleClick
        End If

        ' The shared grid reference is cleared before disposal so nothing keeps pointing at a
        ' disposed grid.
        _gridLog = Nothing
        tmp_Selecao.Dispose()
        tmp_Selecao = Nothing
    End Sub
    ''' <summary>
    ''' Same flow as OpenItemSelection with three differences. It adds one more column, stores each
    ''' row's record id in the CellTag of column 1 and a composed text in column 8, and sends marked
    ''' rows to SelectionForm through AddOrUpdateRow.
    ''' </summary>
    Private Sub OpenDetailSelection()

        Dim tmp_Selecao As New NORRARA.Visual.Telas.frmSelecionar

        tmp_Selecao.ConfiguraForm(StringResources.GetCachedString(1276127908), StringResources.GetCachedString(1276159031), False, True)
        tmp_Selecao.GridSelecao.SetCol(StringResources.GetCachedString(1276778758), String.Empty, 0, False, 0, True, Nothing, False)
        tmp_Selecao.GridSelecao.SetCol(StringResources.GetCachedString(1276819533), String.Empty, 0, True, 0, False, Nothing, False)
        tmp_Selecao.GridSelecao.SetCol(StringResources.GetCachedString(1276843879), String.Empty, 0, True, 0, False, Nothing, False)
        tmp_Selecao.GridSelecao.SetCol(StringResources.GetCachedString(1276847112), String.Empty, 0, True, 0, False, Nothing, False)
        tmp_Selecao.GridSelecao.SetCol(StringResources.GetCachedString(1277130315), String.Empty, 0, True, 0, False, Nothing, False)
        tmp_Selecao.GridSelecao.SetCol(StringResources.GetCachedString(1276648922), String.Empty, 0, True, 0, False, Nothing, False)
        tmp_Selecao.GridSelecao.SetCol(StringResources.GetCachedString(1276672639), String.Empty, 0, True, 0, False, Nothing, False)

        tmp_Selecao.ObrigarSelecionarUmItem = True

        _gridLog = tmp_Selecao.GridSelecao

        AddHandler tmp_Selecao.GridSelecao.ButtonClick, AddressOf OnGridDoubleClick
        AddHandler tmp_Selecao.GridSelecao.Change, AddressOf OnSecondGridDoubleClick

        tmp_Selecao.GridSelecao.IsReady = False

        If AppSession.Session.FeatureFlags.Compras_v2 Then

            For i As Integer = 0 To Grid1.Rows - 1
                Dim tmp_Row As Integer = tmp_Selecao.GridSelecao.AddRow()

                Dim tmp_Codigo As String = String.Empty
                Dim tmp_Marca As String = String.Empty
                Dim tmp_Aplicacao As String = String.Empty

                Dim tmp_Prelista As Double = Val(Grid1.TextMatrix(i, _debitColumn)) + Val(Grid1.TextMatrix(i, _creditColumn))

                Dim tmp_Obs As Double = If(grid1_chk_Obs.Checked _
                                                    AndAlso NORRARA.Numeros.ValEx(Grid1.TextMatrix(i, _valueColumn)) > 0, Grid1.TextMatrix(i, _valueColumn), 0)

                Dim tmp_Descricao As String = Grid1.TextMatrix(i, 1)

                Dim tmp_Referencia As String = InstallmentData.GetFieldValueByCode(Grid1.TextMatrix(i, 0), CInt(Val(TextBoxCode.Text)))

                If Not String.IsNullOrWhiteSpace(tmp_Referencia) Then

                    Dim tmp_ComPis As Boolean = Val(Grid1.TextMatrix(i, _debitColumn)) > 0
                    Dim tmp_ComSt As Boolean = Val(Grid1.TextMatrix(i, _creditColumn)) > 0

                    Dim tmp_Produto As LookupKey() = InstallmentData.BuildInstallmentSchedule(tmp_Referencia, CInt(Val(TextBoxCode.Text)), False, tmp_ComPis, tmp_ComSt, #1/1/1753#, 0)

                    If tmp_Produto IsNot Nothing AndAlso tmp_Produto.Length > 0 Then

                        tmp_Codigo = tmp_Produto(0).Label

                        Dim tmp_Rst As Recordset = Nothing

                        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276470406) & Replace(tmp_Codigo, "'", "''") & StringResources.GetCachedString(1276645316), tmp_Rst, String.Empty, True, String.Empty, False) > 0 Then

                            tmp_Marca = tmp_Rst.ValueStr(StringResources.GetCachedString(1276650195))
                            tmp_Aplicacao = tmp_Rst.ValueStr(StringResources.GetCachedString(1277014561))

                            If tmp_Obs <= 0 Then
                                tmp_Obs = tmp_Rst.ValueDouble(StringResources.GetCachedString(1276470514), 9)
                            End If

                        End If

                    End If

                End If

                tmp_Selecao.GridSelecao.TextMatrix(tmp_Row, 1) = tmp_Codigo
                tmp_Selecao.GridSelecao.TextMatrix(tmp_Row, 3) = tmp_Marca
                tmp_Selecao.GridSelecao.TextMatrix(tmp_Row, 4) = tmp_Aplicacao
                tmp_Selecao.GridSelecao.TextMatrix(tmp_Row, 5) = CStr(tmp_Prelista)
                tmp_Selecao.GridSelecao.TextMatrix(tmp_Row, 6) = CStr(tmp_Obs)
                tmp_Selecao.GridSelecao.TextMatrix(tmp_Row, 7) = tmp_Descricao

                ' This runs for every row, including rows whose reference was blank. Its result is
                ' kept both as a cell tag and inside the column 8 text.
                Dim tmp_NumItem As Integer = InstallmentData.SelectRecordId(tmp_Referencia, False, String.Empty, CInt(Val(TextBoxCode.Text)))

                ' The id is stored as a string tag and read back after the dialog to pass to
                ' AddOrUpdateRow.
                tmp_Selecao.GridSelecao.CellTag(tmp_Row, 1) = CStr(tmp_NumItem)

                tmp_Selecao.GridSelecao.TextMatrix(tmp_Row, 8) = StringResources.GetCachedString(1276470464) & tmp_Referencia & StringResources.GetCachedString(1276470481) & CStr(tmp_NumItem)

            Next

        Else

            For i As Integer = 0 To GridResults.Rows - 1
                tmp_Selecao.GridSelecao.AddRow()
                tmp_Selecao.GridSelecao.TextMatrix(i, 1) = GridResults.TextMatrix(i, 0)
                tmp_Selecao.GridSelecao.TextMatrix(i, 3) = GridResults.TextMatrix(i, 1)
                tmp_Selecao.GridSelecao.TextMatrix(i, 4) = GridResults.TextMatrix(i, 3)
                tmp_Selecao.GridSelecao.TextMatrix(i, 5) = GridResults.TextMatrix(i, 4)
                tmp_Selecao.GridSelecao.TextMatrix(i, 6) = String.Empty
                tmp_Selecao.GridSelecao.TextMatrix(i, 7) = String.Empty
                ' In this path no CellTag is written, so each copied row later gets record id 0.
                tmp_Selecao.GridSelecao.TextMatrix(i, 8) = String.Empty
            Next

        End If

        tmp_Selecao.GridSelecao.IsReady = True

        tmp_Selecao.ShowDialog()

        If tmp_Selecao.Ok AndAlso tmp_Selecao.TemLinhaMarcada Then

            If FormStateHelpers.ShowOrActivateForm(My.Forms.SelectionForm, False, False, True, True, StringResources.GetCachedString(1276647189), DialogMode.NewRecord, DialogResult.None) Then

                With My.Forms.SelectionForm
                    ' ResetRecord runs before the code is placed in ComplementTextBox and rows are
                    ' added, so they go into a cleared record.
                    .ResetRecord(Nothing, Nothing)
                    .ComplementTextBox.Text = Me.TextBoxCode.Text

                    For i As Integer = 0 To tmp_Selecao.GridSelecao.Rows - 1
                        If tmp_Selecao.LinhaMarcada(i) Then

                            Dim tmp_Codigo As String = tmp_Selecao.DadosSelecao(i, 1)
                            Dim tmp_Marca As String = tmp_Selecao.DadosSelecao(i, 3)
                            Dim tmp_Aplicacao As String = tmp_Selecao.DadosSelecao(i, 4)
                            Dim tmp_Quantidade As Double = NORRARA.Numeros.ValEx(tmp_Selecao.DadosSelecao(i, 5))
                            Dim tmp_PrecoLista As Double = NORRARA.Numeros.ValEx(tmp_Selecao.DadosSelecao(i, 6))
                            Dim tmp_Descricao As String = tmp_Selecao.DadosSelecao(i, 7)
                            Dim tmp_NumItem As Integer = 0

                            ' The id is read only under the flag and when a tag exists. Val turns
                            ' a tag such as "37" into 37; otherwise it stays 0.
                            If AppSession.Session.FeatureFlags.Compras_v2 AndAlso Not tmp_Selecao.GridSelecao.CellTag(i, 1) Is Nothing Then
                                tmp_NumItem = CInt(Val(tmp_Selecao.GridSelecao.CellTag(i, 1)))
                            End If

                            ' Unlike AppendRow in OpenItemSelection, no line total is computed
                            ' here; zeros are passed in those positions.
                            .AddOrUpdateRow(tmp_Codigo, tmp_Marca, tmp_Aplicacao, tmp_PrecoLista, tmp_Quantidade, 0, 0, 0, tmp_Descricao, String.Empty, 0, False, False, String.Empty, String.Empty, 0, tmp_NumItem)

                        End If
                    Next

                End With

            End If

        End If

        If AppSession.Session.FeatureFlags.Compras_v2 Then
            RemoveHandler tmp_Selecao.GridSelecao.ButtonClick, AddressOf OnGridDoubleClick
            RemoveHandler tmp_Selecao.GridSelecao.Change, AddressOf OnSecondGridDoubleClick
        End If

        _gridLog = Nothing
        tmp_Selecao.Dispose()
        tmp_Selecao = Nothing
    End Sub
    ''' <summary>
    ''' Sets a wait cursor first and restores it on both exit paths: the cancelled confirmation and
    ''' the normal end.
    ''' </summary>
    Private Sub SaveEntries(confirmar As Boolean)

        Dim tmp_Cursor As System.Windows.Forms.Cursor = Cursors.WaitCursor : NORRARA.Visual.Forms.Cursor(tmp_Cursor, Nothing)

        If confirmar Then

            ' The question is built from three cached parts, and the middle part is added only
            ' under Compras_v2.
            Dim tmp_Msg As String = StringResources.GetCachedString(1276470316)

            If AppSession.Session.FeatureFlags.Compras_v2 Then
                tmp_Msg += StringResources.GetCachedString(1276470302)
            End If

            tmp_Msg += StringResources.GetCachedString(1276653428)

            ' If the question returns False, the cursor is restored and nothing is written.
            If Not NORRARA.Geral.MsgBox_Pergunta(tmp_Msg, MsgBoxStyle.OkOnly, String.Empty) Then
                NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
                Exit Sub
            End If

        End If

        ' Saves the search text and the days value in a record whose criterion ends with
        ' CStr(Val(code)), so " 15 " becomes "15" and "abc" becomes "0". _dataChanged is cleared
        ' only when this call returns True.
        If AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276671940), New String() {StringResources.GetCachedString(1276470363), StringResources.GetCachedString(1276470696)}, New Object() {grid1_txt_Pesquisa.Text, grid1_num_DiasEstoque.Value}, StringResources.GetCachedString(1276644309) & CStr(Val(TextBoxCode.Text)), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty) Then
            _dataChanged = False
        End If

        ' One record per Grid1 row is written only when the flag is on and grid1_chk_Obs is
        ' checked.
        If AppSession.Session.FeatureFlags.Compras_v2 AndAlso grid1_chk_Obs.Checked Then

            Dim tmp_Tabela As Integer = CInt(Val(TextBoxCode.Text))

            For i As Integer = 0 To Grid1.Rows - 1

                Dim tmp_Codigo As String = Grid1.TextMatrix(i, 0)
                ' The same Boolean chooses one of two cached strings for both the stored field and
                ' the end of the criterion. Positive and non-positive credit cells for the same
                ' code therefore land in separate records.
                Dim tmp_ComSt As Boolean = Val(Grid1.TextMatrix(i, _creditColumn)) > 0
                Dim tmp_Valor As Double = NORRARA.Numeros.ValEx(Grid1.TextMatrix(i, _valueColumn))

                AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276754362), New String() {StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276644508), StringResources.GetCachedString(1277028422), StringResources.GetCachedString(1277095145), StringResources.GetCachedString(1276470717)}, New String() {CStr(tmp_Tabela), tmp_Codigo, If(tmp_ComSt, StringResources.GetCachedString(1276651315), StringResources.GetCachedString(1276648305)), CStr(tmp_Valor), CStr(Now.Date)}, StringResources.GetCachedString(1277005198) & CStr(tmp_Tabela) & StringResources.GetCachedString(1276470669) & Replace(tmp_Codigo, "'", "''") & StringResources.GetCachedString(1276470755) & If(tmp_ComSt, StringResources.GetCachedString(1276651315), StringResources.GetCachedString(1276648305)), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)
                ' The row's date cell is set to today's date, formatted by CDataBrasil, after each
                ' row's write call.
                Grid1.TextMatrix(i, _dateColumn) = NORRARA.Formatacao.CDataBrasil(Now.Date, False, StringResources.GetCachedString(1276649005))

            Next

        End If

        ' Restores the cursor that was set at the start.
        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)

    End Sub
    ''' <summary>
    ''' Event handler that passes grid1_txt_Pesquisa to FormStateHelpers.AppendLookupValue.
    ''' </summary>
    Private Sub EditTextField(sender As Object, e As EventArgs)

        FormStateHelpers.AppendLookupValue(grid1_txt_Pesquisa, False, True)

    End Sub

#End Region

End Class
