' Lists items in a grid, looks up each item's cost for a chosen cost origin and company, and
' judges each row's margin against a minimum. Initialize fills the origin combo and defines the
' grid columns once. Changes to the origin, company code, tax checkbox or a row's item code go
' through RecalculateRows, which writes the looked-up values into columns 5 and 6 of each row and
' then calls RefreshTotals. RefreshTotals works from values already in the grid plus settings and
' fiscal rules, so it runs on its own when only the typed total or columns 5 to 7 change. Grid
' columns are addressed by fixed indices throughout, and field values are saved on closing and
' restored at the end of Initialize.
Imports NORRARA.Geral
Imports NORRARA.Dados
Imports NORRARA.Visual
Imports NORRARA.Numeros
Imports NORRARA.Enderecos

Partial Public NotInheritable Class RateCalculatorForm

    ''' <summary>
    ''' Set once Initialize has finished, so that later calls without ForceReload return at once
    ''' instead of adding the combo items and grid columns a second time.
    ''' </summary>
    Private IsReady As Boolean

    Private Sub RateCalculatorForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' The same Register call is made in FormClosed with identical arguments.
        Me.Icon = ResourceLoader.LoadIcon("IconeGlobo", 0)
        AppHost.AppSession.MainWindow().Register(Me.Text, Me.Name, False)
        ' Runs the one-time setup and then restores the saved field values.
        Call Me.Initialize(False)
    End Sub

    Private Sub RateCalculatorForm_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        AppHost.AppSession.MainWindow().Register(Me.Text, Me.Name, False)
        ' The form disposes itself here once it has closed.
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' ForceReload skips the IsReady guard. Every other step below runs again when it is set,
    ''' including the Items.Add calls on the combo.
    ''' </summary>
    Public Sub Initialize(Optional ByVal ForceReload As Boolean = False)
        If Not ForceReload Then
            If IsReady Then Exit Sub
        End If
        PrintButton.PermiteImprimir(True)
        PrintPreviewButton.PermiteImprimir(True)
        ApplyRatesCheckBox.Enabled = AccountingRules.IsSettingThreeEnabled()
        ' Setting SelectedIndex below raises SelectedIndexChanged, and that handler recalculates
        ' only while the combo is enabled, so the combo stays disabled until the list is complete.
        ModeComboBox.Enabled = False 'bloqueia para nao disparar o combo
        ' Val reads the leading number of an item's text, so the first three entries give 0 in
        ' CustoDiaOrigemAsStr and the numbered entries give 3 to 8.
        ModeComboBox.Items.Add("Todos os níveis")
        ModeComboBox.Items.Add("Somente último nível")
        ModeComboBox.Items.Add("Somente nível cliente")
        ModeComboBox.Items.Add("3 - " & AccountingRules.ReadConfiguredLabelD())
        ModeComboBox.Items.Add("4 - " & AccountingRules.GetDefaultUnitCode())
        ModeComboBox.Items.Add("5 - " & AccountingRules.GetDefaultUnitName())
        ModeComboBox.Items.Add("6 - " & AccountingRules.ReadConfiguredLabelA())
        ModeComboBox.Items.Add("7 - " & AccountingRules.ReadConfiguredLabelB())
        ModeComboBox.Items.Add("8 - " & AccountingRules.ReadConfiguredLabelC())
        Dim rstPro As Recordset = Nothing
        Dim mItem As ItemText
        ' Each profession is added as an ItemText whose ItemData holds its numeric code.
        ' RecalculateRows, GRID_ValidaPercentual and OnConfigLinkClicked read that code back from
        ' the selected item.
        If AppSession.GetDatabase().TBExecutaSql("SELECT * FROM PROFISSAO ORDER BY DESCRICAO", rstPro, String.Empty, True, String.Empty, False) > 0 Then
            ' This separator entry is not a real choice. ModeComboBox_SelectedIndexChanged moves
            ' the selection back to index 2 whenever it is picked.
            ModeComboBox.Items.Add("---------Profissões-----------")
            While Not rstPro.EOF
                mItem = New ItemText(String.Empty, String.Empty, String.Empty)
                ' The text begins with the code, as in "12 - DESCRICAO". CustoDiaOrigemAsStr
                ' therefore maps a profession with code 1 to 8 to that level's table, and any
                ' other code to CUSTO_NIVEL0.
                mItem.Text = Val(rstPro.Value("CODIGO")) & " - " & rstPro.Value("DESCRICAO")
                mItem.ItemData = Val(rstPro.Value("CODIGO"))
                ModeComboBox.Items.Add(mItem)
                rstPro.MoveNext()
            End While
        End If
        rstPro = Nothing
        ModeComboBox.SelectedIndex = 2 'somente cliente
        ' The combo is still disabled at this point, so this call runs only the separator check
        ' and does not recalculate. The grid also has no columns yet.
        Call ModeComboBox_SelectedIndexChanged(ModeComboBox, New System.EventArgs)
        ModeComboBox.Enabled = True
        ' The timed text-change event of this box is handled by CodeTextBox_TextChangedTimer,
        ' which recalculates every row. Its plain TextChanged event fills ResultTextBox.
        CodeTextBox.Configura(TiposDados.tdInteiro, QuickSearchButton, CodeSearchLink, 0, False)
        CodeTextBox.AtivaTimer(500)
        ' The timed event of this box only refreshes the totals, because the typed value feeds
        ' RefreshTotals and not the per-row cost lookups.
        Me.RateTextBox.Configura(TiposDados.tdNumerico, Nothing, Nothing, 0, False)
        Me.RateTextBox.AtivaTimer(500)
        ' The grid is marked not ready while its columns are being defined and is marked ready
        ' again when they are done.
        ItemGrid.IsReady = False
        ItemGrid.AllowMenus = True
        ItemGrid.AddMenu("Consultar", "consultar", String.Empty)
        ItemGrid.AddMenu("Enviar para impressão", "enviar para impressão", String.Empty)
        ItemGrid.SetCol("Código", "@@@@@@@@@@", TiposDados.tdCodigo, False, 0, True, Nothing, False)
        ItemGrid.SetCol("Descrição", New String("@"c, 40) & "@", TiposDados.tdTexto, True, 0, False, Nothing, False)
        ItemGrid.SetCol("Situação", New String("@"c, 20) & "@", TiposDados.tdTexto, True, 0, False, Nothing, False)
        ItemGrid.SetCol("UNIDADE", "@@@@@@", TiposDados.tdTexto, True, 0, False, Nothing, False)
        ItemGrid.SetCol("Média", "###,###" & ReportHelper.BuildPaddedQuantityText(True, True), TiposDados.tdNumerico, True, 0, False, Nothing, False)
        ItemGrid.SetCol("Custo", "###,###" & ReportHelper.BuildPaddedQuantityText(True, True), TiposDados.tdNumerico, False, 0, False, Nothing, False)
        ItemGrid.SetCol("Percentual", "###,###" & ReportHelper.BuildPaddedUnitText(True, True), TiposDados.tdNumerico, False, 0, False, Nothing, False)
        ItemGrid.SetCol("Valor", "###,###" & ReportHelper.BuildDelimiterText(True), TiposDados.tdNumerico, True, 0, False, Nothing, False)
        ItemGrid.SetCol("Rateio", "###,###" & ReportHelper.BuildDelimiterText(True), TiposDados.tdNumerico, True, 0, False, Nothing, False)
        ItemGrid.SetCol("Total", "###,###" & ReportHelper.BuildDelimiterText(True), TiposDados.tdNumerico, True, 0, False, Nothing, False)
        ItemGrid.SetCol("Diferença", "###,###" & ReportHelper.BuildDelimiterText(True), TiposDados.tdNumerico, True, 0, False, Nothing, False)
        ItemGrid.SetCol("Mínimo", "##0.00", TiposDados.tdNumerico, True, 0, False, Nothing, False)
        ItemGrid.SetCol("Desempenho", "##0.00", TiposDados.tdNumerico, True, 0, False, Nothing, False)
        ItemGrid.AllowInsertRemoveRows = True 'exibe menu para inserir removerlinha
        ItemGrid.IsReady = True
        IsReady = True
        ' Restoring the saved fields comes last so that it applies to the combo items and grid
        ' columns that now exist.
        FormStateHelpers.LoadFormFields(Me, String.Empty)
    End Sub

    Private Function CustoDiaOrigemAsStr() As String
        Dim vTabela As String
        Select Case Val(ModeComboBox.Text)
            Case 1
                vTabela = "CUSTO_NIVEL1"
            Case 2
                vTabela = "CUSTO_NIVEL2"
            Case 3
                vTabela = "CUSTO_NIVEL3"
            Case 4
                vTabela = "CUSTO_NIVEL4"
            Case 5
                vTabela = "CUSTO_NIVEL5"
            Case 6
                vTabela = "CUSTO_NIVEL6"
            Case 7
                vTabela = "CUSTO_NIVEL7"
            Case 8
                vTabela = "CUSTO_NIVEL8"
            Case Else
                vTabela = "CUSTO_NIVEL0"
        End Select
        Return vTabela
    End Function

    Private Sub ModeComboBox_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ModeComboBox.SelectedIndexChanged
        ' Choosing the separator resets the selection to the client-only entry. That change raises
        ' this handler again before the recalculation below runs.
        If ModeComboBox.Text = "---------Profissões-----------" Then
            ModeComboBox.SelectedIndex = 2 'somente cliente
        End If
        ' The Enabled test keeps recalculation off while Initialize is filling the list.
        If ModeComboBox.Enabled Then RecalculateRows(-1)
    End Sub

    ''' <summary>
    ''' pLinha below 0 recalculates every row. Otherwise only row pLinha is recalculated.
    ''' RefreshTotals runs in both cases.
    ''' </summary>
    Public Sub RecalculateRows(ByVal pLinha As Integer)
        ItemGrid.AutoRedraw = False
        Dim oldCursor As System.Windows.Forms.Cursor = System.Windows.Forms.Cursors.WaitCursor
        NORRARA.Visual.Forms.Cursor(oldCursor, Nothing)
        'define se todos os niveis ou nivel profissao/cliente
        Dim TODOS_NIVEIS As Integer = 0
        Dim vID As String = NORRARA.Visual.Forms.ItemData(ModeComboBox, -1)
        If Val(vID) Then
            Dim vCodProf As String = NORRARA.Visual.Forms.ItemData(ModeComboBox, -1)
            TODOS_NIVEIS = CInt(Val(vCodProf))
        End If
        ' A nonzero profession code sends the cost lookup to CUSTO_PROFISSAO instead of the level
        ' table.
        Dim val_ConsultaParaNotaFiscal As Boolean = (TODOS_NIVEIS <> 0)
        Dim val_ConsultaCliente As Integer = CInt(Val(CodeTextBox.Text))
        Dim val_ConsultaNivel As String = CustoDiaOrigemAsStr()
        Dim val_BuscaCustoImpostoRepasse As Boolean = ApplyRatesCheckBox.Checked
        ' With pLinha = -1 and 5 rows the loop covers rows 0 to 4. With pLinha = 3 it covers row 3
        ' only.
        For Linha As Integer = If(pLinha < 0, 0, pLinha) To If(pLinha < 0, ItemGrid.Rows - 1, pLinha)
            ' Column 5 is always read from CUSTO_NIVEL2, whatever origin is selected.
            Dim vtMedia As Double = ValEx(AppSession.GetDatabase().TBLerCampoTabela("CUSTO_NIVEL2", "VALOR", "CODIGO='" & SqlText(ItemGrid.TextMatrix(Linha, 0)) & "'", False), TiposNumerosValEx.Padrao)
            ItemGrid.SetValue(Linha, 5, vtMedia)

            Dim dbl_CustoDia As Double = 0
            ' When the checkbox is ticked, a nonzero percentage from IMPOSTO_REPASSE for this item
            ' and company takes precedence over the other sources.
            If val_BuscaCustoImpostoRepasse Then
                Dim vCustoDia As Double = ValEx(AppSession.GetDatabase().TBLerCampoTabela("IMPOSTO_REPASSE", "PERCENTUAL", "ITEM='" & SqlText(ItemGrid.TextMatrix(Linha, 0)) & "' AND EMPRESA=" & val_ConsultaCliente, False), TiposNumerosValEx.Padrao)
                If vCustoDia <> 0 Then
                    dbl_CustoDia = vCustoDia
                End If
            End If

            ' This also catches a negative IMPOSTO_REPASSE value and the case where the checkbox
            ' is off. The fallback then comes from the profession table or from the table named by
            ' the origin combo.
            If dbl_CustoDia <= 0 Then
                If val_ConsultaParaNotaFiscal Then
                    Dim vCustoDia As Double = ValEx(AppSession.GetDatabase().TBLerCampoTabela("CUSTO_PROFISSAO", "CUSTO", "ITEM='" & SqlText(ItemGrid.TextMatrix(Linha, 0)) & "' AND PROFISSAO=" & TODOS_NIVEIS, False), TiposNumerosValEx.Padrao)
                    dbl_CustoDia = vCustoDia
                Else
                    Dim vCustoDia As Double = ValEx(AppSession.GetDatabase().TBLerCampoTabela(val_ConsultaNivel, "VALOR", "CODIGO='" & SqlText(ItemGrid.TextMatrix(Linha, 0)) & "'", False), TiposNumerosValEx.Padrao)
                    dbl_CustoDia = vCustoDia
                End If
            End If
            ' Column 6 receives whichever source won. It may be 0 when no table has a row for the
            ' item.
            ItemGrid.SetValue(Linha, 6, dbl_CustoDia)
        Next

        RefreshTotals()
        ItemGrid.AutoRedraw = True
        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Returns at once when the grid has no columns yet, which is the case before Initialize has
    ''' defined them.
    ''' </summary>
    Public Sub RefreshTotals()
        If ItemGrid.Cols <= 0 Then Exit Sub
        ItemGrid.AutoRedraw = False
        Dim oldCursor As System.Windows.Forms.Cursor = System.Windows.Forms.Cursors.WaitCursor
        NORRARA.Visual.Forms.Cursor(oldCursor, Nothing)
        Dim lbfin841CUSTOREAL As Double, nItens As Integer, vCalcCoisa As Double
        Dim vPercentualJurosGrade As Double, vPercentualJurosExtendido As Double, vTaxaJurosAoDia As Double
        Dim vCodigoProduto As String, vTemImpostoFederal As Boolean
        Dim vPercentualEncargos As Double, vPercentualLoja As Double, vPercentualNotaFiscal As Double
        Dim vTipoDocto As StatusCode

        ' The typed total. ValEx turns it into a number, and the second loop below spreads it
        ' across the rows.
        Dim dbl_Total As Double = ValEx(RateTextBox.Text, TiposNumerosValEx.Padrao)
        Dim vVerbaTotal As Double = 0
        ' Column 8 = column 6 × column 7, rounded to the session's rounding digits. For example,
        ' 10 × 3 gives 30. The sum of all rows is kept for the next loop.
        For nItens = 0 To ItemGrid.Rows - 1
            Dim txt_PercentualNF12_Rateado As Double = ValEx(ItemGrid.TextMatrix(nItens, 7), TiposNumerosValEx.Padrao)
            vCalcCoisa = Math.Round(ValEx(ItemGrid.TextMatrix(nItens, 6), TiposNumerosValEx.Padrao) * txt_PercentualNF12_Rateado, AppSession.Session.RoundingDigits)
            vVerbaTotal = vVerbaTotal + vCalcCoisa
            ItemGrid.SetValue(nItens, 8, vCalcCoisa)
        Next
        ' This must run after the whole first loop, because each row's column 9 depends on the sum
        ' over every row as well as on the row's own column 8 and the typed total.
        For nItens = 0 To ItemGrid.Rows - 1
            Dim valTotalRateado As Double = AccountingRules.CalculatePercentage(ValEx(ItemGrid.TextMatrix(nItens, 8), TiposNumerosValEx.Padrao), dbl_Total, vVerbaTotal)
            ItemGrid.SetValue(nItens, 9, valTotalRateado)
        Next

        ' MARGEM_MINIMA is the fallback minimum for any item with no positive value in
        ' MARGEM_ITEM.
        vPercentualNotaFiscal = ValEx(AppSession.Session.FieldValues.ReadSetting("CUSTOS", "MARGEM_MINIMA"), TiposNumerosValEx.Padrao)
        vPercentualJurosGrade = ValEx(AppSession.Session.FieldValues.ReadSetting("ENCARGOS", "PERC_JUROS"), TiposNumerosValEx.Padrao)
        vPercentualJurosExtendido = FiscalItemRules.ResolveDefaultValue(String.Empty, 0)

        Dim rstEmpresa As DadosEndereco = AppSession.Session.FieldValues.Addresses().LoadEndereco(EnderecoService.TipoEntidade.Empresa, CInt(Val(CodeTextBox.Text)), EnderecoService.TipoRegistro.Principal)
        ' True only when the company has a state and that state differs from the state of the own
        ' company's address.
        Dim vTemUF_Cliente As Boolean = rstEmpresa.UF <> "" AndAlso rstEmpresa.UF <> AppSession.Session.FieldValues.CompanyAddress().UF
        vTaxaJurosAoDia = ValEx(AppSession.GetDatabase().TBLerCampoTabela(If(vTemUF_Cliente, "ALIQUOTA_INTERESTADUAL", "ALIQUOTA_INTERNA"), "ALIQUOTA", "CODIGO='" & SqlText(rstEmpresa.UF) & "'", False), TiposNumerosValEx.Padrao)
        ' The regime counts as presumed profit only when the "empresa" field of EMPRESA_FISCAL for
        ' this company code equals 1.
        Dim vRegimeLucroPresumido As Boolean = Val(AppSession.GetDatabase().TBLerCampoTabela("EMPRESA_FISCAL", "empresa", "CODIGO=" & Val(CodeTextBox.Text), False)) = 1
        Dim vNivelProfissional As Boolean = FiscalItemRules.LookupKind(CInt(Val(CodeTextBox.Text))) = FiscalItemRules.ItemKind.Especial
        ' Combines the regime, the professional flag and the company's state and country into the
        ' rate that the label and the per-row tax below use.
        vTaxaJurosAoDia = FiscalItemRules.ComputeEntryTotal("frete", vRegimeLucroPresumido, vNivelProfissional, rstEmpresa.UF, rstEmpresa.Pais, False)
        vPercentualLoja = ValEx(AppSession.Session.FieldValues.ReadSetting("ENCARGOS", "PERC_LOJA"), TiposNumerosValEx.Padrao)
        vPercentualEncargos = ValEx(AppSession.Session.FieldValues.ReadSetting("ENCARGOS", "PERC_DESPESAS"), TiposNumerosValEx.Padrao)


        Const VERDADEIRO As Boolean = True
        ' The same two feature checks choose the per-row formula further down, so the label
        ' describes the components that formula adds.
        If FiscalItemRules.IsFeatureEnabled() Then
            If FiscalItemRules.IsSubModeEnabled() Then
                TotalLabel.Text = "JUROS " & ReportHelper.FormatTwoDecimalsMasked(CStr(vPercentualJurosExtendido), String.Empty) & " - Imp. " & ReportHelper.FormatTwoDecimalsMasked(CStr(vTaxaJurosAoDia), String.Empty) & " (Miscelânea)"
            Else
                TotalLabel.Text = "JUROS " & ReportHelper.FormatTwoDecimalsMasked(CStr(vPercentualJurosExtendido), String.Empty) & " (Miscelânea)"
            End If
        Else
            TotalLabel.Text = "Imp. " & ReportHelper.FormatTwoDecimalsMasked(CStr(vTaxaJurosAoDia), String.Empty) & "% + Juros " & ReportHelper.FormatTwoDecimalsMasked(CStr(vPercentualJurosGrade), String.Empty) & "% + Loja " & ReportHelper.FormatTwoDecimalsMasked(CStr(vPercentualLoja), String.Empty) & "% + Encargos " & ReportHelper.FormatTwoDecimalsMasked(CStr(vPercentualEncargos), String.Empty) & " (Miscelânea)"
        End If

        lbfin841CUSTOREAL = 0
        'FOR percorre o flexgrid e calcula coisas
        For nItens = 0 To ItemGrid.Rows - 1
            vCalcCoisa = ValEx(ItemGrid.TextMatrix(nItens, 8), TiposNumerosValEx.Padrao)
            vCodigoProduto = Trim(ItemGrid.TextMatrix(nItens, 0))
            vTemImpostoFederal = VERDADEIRO
            ' The item's "consultar" field is read as a status code. A status of 0 or Isento
            ' leaves out the tax component in the branches that test vTemImpostoFederal.
            vTipoDocto = CType(CInt(Val(AppSession.GetDatabase().TBLerCampoTabela("ITENS", "consultar", "ITEM='" & SqlText(vCodigoProduto) & "'", False))), StatusCode)
            If vTipoDocto = 0 OrElse vTipoDocto = StatusCode.Isento Then vTemImpostoFederal = Not VERDADEIRO

            ' Each component is column 8 times its percentage, rounded to 4 places. For example,
            ' 200 at 1.5% gives 3.
            Dim vTaxaJurosTot As Double = Math.Round(vCalcCoisa * vPercentualJurosGrade / 100, 4)
            Dim vTotalJuros As Double = Math.Round(vCalcCoisa * vPercentualJurosExtendido / 100, 4)
            Dim vTotalImposto As Double = Math.Round(vCalcCoisa * vTaxaJurosAoDia / 100, 4)
            Dim vTotalLoja As Double = Math.Round(vCalcCoisa * vPercentualLoja / 100, 4)
            Dim vTotalEncargos As Double = Math.Round(vCalcCoisa * vPercentualEncargos / 100, 4)

            Dim txt_CustoDiaPercent As Double = ValEx(ItemGrid.TextMatrix(nItens, 9), TiposNumerosValEx.Padrao)
            Dim txt_CustoDia As Double = ValEx(ItemGrid.TextMatrix(nItens, 7), TiposNumerosValEx.Padrao)
            Dim txt_Prazo As Double = ValEx(ItemGrid.TextMatrix(nItens, 6), TiposNumerosValEx.Padrao)
            Dim txt_VerbaSugerida As Double = ValEx(ItemGrid.TextMatrix(nItens, 5), TiposNumerosValEx.Padrao)


            Dim vTotalMercadoria As Double = 0
            ' With the feature on, the sum is interest plus column 9 plus column 5 × column 7,
            ' adding tax only in the sub-mode. With the feature off it is tax, or the grid
            ' interest rate for untaxed items, plus store share, charges, column 9 and column 5 ×
            ' column 7.
            If FiscalItemRules.IsFeatureEnabled() Then
                If FiscalItemRules.IsSubModeEnabled() Then
                    vTotalMercadoria = vTotalJuros + txt_CustoDiaPercent + (txt_VerbaSugerida * txt_CustoDia) + If(vTemImpostoFederal, vTotalImposto, 0)
                Else
                    vTotalMercadoria = vTotalJuros + txt_CustoDiaPercent + (txt_VerbaSugerida * txt_CustoDia)
                End If
            Else
                If vTemImpostoFederal Then
                    vTotalMercadoria = vTotalImposto + vTotalLoja + vTotalEncargos + txt_CustoDiaPercent + (txt_VerbaSugerida * txt_CustoDia)
                Else
                    vTotalMercadoria = vTaxaJurosTot + vTotalLoja + vTotalEncargos + txt_CustoDiaPercent + (txt_VerbaSugerida * txt_CustoDia)
                End If
            End If
            ItemGrid.SetValue(nItens, 10, vTotalMercadoria)

            ' Column 11 is what remains of column 8 after the combined cost in column 10. It goes
            ' negative when the costs exceed it.
            Dim vCalcCoisa2 As Double = vCalcCoisa - vTotalMercadoria
            ItemGrid.SetValue(nItens, 11, vCalcCoisa2)

            Dim vTaxaLucro As Double = ValEx(AppSession.GetDatabase().TBLerCampoTabela("MARGEM_ITEM", "VALOR", "CODIGO='" & SqlText(vCodigoProduto) & "'", False), TiposNumerosValEx.Padrao)
            If vTaxaLucro <= 0 Then vTaxaLucro = vPercentualNotaFiscal

            ' For example, column 11 = 20, column 7 = 2 and column 6 = 5 give (20 / 2 × 100) / 5 =
            ' 200. Because these are Double divisions, a zero in column 7 or column 6 gives
            ' Infinity or NaN rather than an exception.
            Dim DESEMPENHO As Double = Math.Round((vCalcCoisa2 / txt_CustoDia * 100) / txt_Prazo, 2)
            ItemGrid.SetValue(nItens, 12, vTaxaLucro) 'grava valor minimo aceitavel
            ItemGrid.SetValue(nItens, 13, DESEMPENHO) 'grava %desempenho para calculo

            ' Green means performance is above the minimum, the window colour means it equals the
            ' minimum, and yellow covers everything else. Yellow includes NaN, since every
            ' comparison with NaN is false.
            If vTaxaLucro < DESEMPENHO Then
                ItemGrid.CellBackColor(nItens, 13) = Color.LightGreen
            ElseIf vTaxaLucro = DESEMPENHO Then
                ItemGrid.CellBackColor(nItens, 13) = SystemColors.Window
            Else
                ItemGrid.CellBackColor(nItens, 13) = Color.Yellow
            End If
            lbfin841CUSTOREAL = lbfin841CUSTOREAL + vCalcCoisa
        Next

        ' Column 5 is shaded grey, setting it apart from the other columns.
        ItemGrid.ColBackColor(5) = Color.LightGray
        ItemGrid.AutoRedraw = True
        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
    End Sub

    Private Sub ApplyRatesCheckBox_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ApplyRatesCheckBox.CheckedChanged
        ' The Enabled test mirrors the one in Initialize. The checkbox is enabled only when
        ' AccountingRules.IsSettingThreeEnabled returned true.
        If ApplyRatesCheckBox.Enabled Then RecalculateRows(-1)
    End Sub

    Private Sub ItemGrid_MenuClick(ByVal pRow As Integer, ByVal pCol As Integer, ByVal pNewText As String) Handles ItemGrid.MenuClick
        ' The menu key arrives as text and is compared in trimmed lower case against the keys
        ' given to AddMenu in Initialize.
        Dim pNewTextLower = LCase(Trim(pNewText))
        If pNewTextLower = "consultar" Then
            Dim mJanela As Boolean = FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ProductForm, False, False, True, True, "consultar", DialogMode.Normal, System.Windows.Forms.DialogResult.None)
            If mJanela Then
                ' The row's item code is passed on only when the click carried a valid cell. The
                ' window opens either way.
                If pRow >= 0 And pCol >= 0 Then
                    AppHost.AppSession.ProductForm.PhoneBox.Text = ItemGrid.TextMatrix(pRow, 0)
                End If
            End If
        ElseIf pNewTextLower = "enviar para impressão" Then
            Dim mJanela As Boolean = FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ItemEntryForm, False, False, True, True, "EmailIO", DialogMode.Normal, System.Windows.Forms.DialogResult.None)
            If mJanela Then
                ' The company code always goes to the entry form. The item code goes there only
                ' for a valid cell.
                AppHost.AppSession.ItemEntryForm.ItemCodeBox.Text = CodeTextBox.Text
                If pRow >= 0 And pCol >= 0 Then
                    AppHost.AppSession.ItemEntryForm.CodeBox.Text = ItemGrid.TextMatrix(pRow, 0)
                End If
            End If
        End If
    End Sub

    Public Sub OnCodeSearchLinkClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles CodeSearchLink.LinkClicked
        ' Opens the company record form and, when it is shown, passes on the current company code.
        Dim mJanela As Boolean = FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditorForm5, False, False, True, True, "empresa", DialogMode.Normal, System.Windows.Forms.DialogResult.None)
        If mJanela Then
            AppHost.AppSession.RecordEditorForm5.CustomerCodeBox.Text = CodeTextBox.Text
        End If
    End Sub

    Private Sub CodeTextBox_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CodeTextBox.TextChanged
        ' Runs on every keystroke, not on the timed event. Non-numeric text gives Val = 0, and the
        ' name is looked up for code 0.
        ResultTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela("EMPRESA", "NOMEFANTASICUSTO", "Codigo=" & Val(CodeTextBox.Text), False)
    End Sub

    Private Sub QuickSearchButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles QuickSearchButton.Click
        ' The chosen company code is written back into CodeTextBox, which then triggers both of
        ' its text-change handlers.
        FormStateHelpers.ShowLookupDialog("empresa", CodeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub ClearButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ClearButton.Click
        If MsgBox_Pergunta("Deseja realmente remover todos os itens?", MsgBoxStyle.OkOnly, String.Empty) Then
            ItemGrid.ClearRows()
        End If
    End Sub

    ''' <summary>
    ''' Updates only the totals. The per-row costs are left as they are; RefreshButton recalculates
    ''' those.
    ''' </summary>
    Public Sub RefreshAll()
        RefreshTotals()
    End Sub

    Private Sub ItemGrid_Change(ByVal Row As Integer, ByVal Col As Integer, ByVal Cancel As Boolean) Handles ItemGrid.Change
        ' A change reported with no row and no column is taken as a change to the whole grid and
        ' recalculates every row.
        If Row = -1 And Col = -1 Then
            RecalculateRows(-1)
        End If
        If Row >= 0 Then
            Select Case Col
                ' A new item code fills the item's details from the table of the current origin.
                ' When the code is not found, the row is cleared, except that "frete" and "seguro"
                ' get fixed labels and the unit "UN".
                Case 0
                    Dim rst As Recordset = Nothing
                    Dim vID As String = ItemGrid.TextMatrix(Row, 0)
                    ' The table name comes from CustoDiaOrigemAsStr and is concatenated directly
                    ' into the SQL. Only the item code is quote-escaped.
                    If AppSession.GetDatabase().TBExecutaSql("SELECT * FROM " & CustoDiaOrigemAsStr() & " WHERE CODIGO='" & SqlText(vID) & "'", rst, String.Empty, True, String.Empty, False) > 0 Then
                        ItemGrid.SetValue(Row, 2, rst.Value("DESCRICAO"))
                        ItemGrid.SetValue(Row, 3, StatusCatalog.StatusLabel(CType(Val(rst.Value("SITUACAO")), StatusCode)))
                        ItemGrid.SetValue(Row, 4, rst.Value("UNIDADE"))

                        'calcula a line
                        RecalculateRows(Row)
                        RefreshTotals()
                    Else
                        'sql qdo nao encontrar
                        ItemGrid.SetValue(Row, 2, String.Empty)
                        ItemGrid.SetValue(Row, 6, String.Empty)
                        If LCase(Trim(vID)) = "frete" Then
                            ItemGrid.SetValue(Row, 3, "Frete")
                            ItemGrid.SetValue(Row, 4, "UN")
                        ElseIf LCase(Trim(vID)) = "seguro" Then
                            ItemGrid.SetValue(Row, 3, "Seguro")
                            ItemGrid.SetValue(Row, 4, "UN")
                        Else
                            ItemGrid.SetValue(Row, 3, String.Empty)
                            ItemGrid.SetValue(Row, 4, String.Empty)
                        End If
                    End If
                    rst = Nothing
                    ' A row with no positive value in column 7 gets 1 as its default.
                    If ValEx(ItemGrid.TextMatrix(Row, 7), TiposNumerosValEx.Padrao) <= 0 Then
                        ItemGrid.SetValue(Row, 7, "1")
                    End If
                    ' Runs the column-7 branch, which refreshes the totals with the new value in
                    ' place.
                    ItemGrid_Change(Row, 7, False)
                    ' Cell editability is set after the row's fields are filled, so it follows the
                    ' code just entered.
                    GRID_Bloqueia1(Row)
                Case 6
                    ' Called with ValidaPercentual = False, so no colour is set, and the returned
                    ' value is not used here.
                    GRID_ValidaPercentual(Row, False)
                    RefreshTotals()
                Case 5
                    RefreshTotals()
                Case 7
                    RefreshTotals()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Compares column 6 with the price that AccountingRules.GetPriceValue returns for the current
    ''' company, checkbox and origin. It returns False when that price is positive and above column
    ''' 6. It colours column 6 only when ValidaPercentual is True.
    ''' </summary>
    Private Function GRID_ValidaPercentual(ByVal Row As Integer, ByVal ValidaPercentual As Boolean) As Boolean
        Dim mRetorno As Boolean, txt_Prazo As Double, percentual_usando_id As Double, percentual_usando_custodias As Double
        Dim vID As String = ItemGrid.TextMatrix(Row, 0)
        mRetorno = False
        txt_Prazo = ValEx(ItemGrid.TextMatrix(Row, 6), TiposNumerosValEx.Padrao)
        ' When column 6 is 0 or less, no lookup is done and the result stays True.
        If txt_Prazo > 0 Then
            Dim val_ConsultaCliente As Integer = CInt(Val(CodeTextBox.Text))
            Dim val_BuscaCustoImpostoRepasse As Boolean = ApplyRatesCheckBox.Checked
            Dim vCodProf As String = NORRARA.Visual.Forms.ItemData(ModeComboBox, -1)
            percentual_usando_custodias = CDbl(AccountingRules.GetPriceValue(vID, val_ConsultaCliente, val_BuscaCustoImpostoRepasse, CInt(Val(vCodProf)), CustoDiaOrigemAsStr()))
            percentual_usando_id = 0
            ' percentual_usando_id is always 0 here, so only the second clause can be true. For
            ' example, a price of 12 with column 6 = 10 gives mRetorno = True, and the function
            ' returns False.
            mRetorno = (percentual_usando_id > 0 AndAlso percentual_usando_id > txt_Prazo) OrElse (percentual_usando_id <= 0 AndAlso percentual_usando_custodias > 0 AndAlso percentual_usando_custodias > txt_Prazo)
        End If
        If ValidaPercentual Then
            If mRetorno Then
                ' The colour is written only when it differs from the current colour, which avoids
                ' repainting cells whose colour does not change.
                If Not ItemGrid.CellBackColor(Row, 6).Equals(Color.Yellow) Then ItemGrid.CellBackColor(Row, 6) = Color.Yellow
            Else
                If Not ItemGrid.CellBackColor(Row, 6).Equals(SystemColors.Window) Then ItemGrid.CellBackColor(Row, 6) = SystemColors.Window
            End If
        End If
        Return Not mRetorno
    End Function

    ''' <summary>
    ''' Rows whose code is "frete" or "seguro" keep columns 2 and 4 editable, since no table
    ''' supplies those values. All other rows lock both columns.
    ''' </summary>
    Private Sub GRID_Bloqueia1(ByVal Row As Integer)
        Dim vID As String = LCase(Trim(ItemGrid.TextMatrix(Row, 0)))
        If vID = "frete" Then
            ItemGrid.CellReadOnly(Row, 2) = False
            ItemGrid.CellReadOnly(Row, 4) = False
        ElseIf vID = "seguro" Then
            ItemGrid.CellReadOnly(Row, 2) = False
            ItemGrid.CellReadOnly(Row, 4) = False
        Else
            ItemGrid.CellReadOnly(Row, 2) = True
            ItemGrid.CellReadOnly(Row, 4) = True
        End If
    End Sub

    Private Sub ItemGrid_ButtonClick(ByVal Row As Integer, ByVal Col As Integer, ByRef Cancel As Boolean) Handles ItemGrid.ButtonClick
        If Row >= 0 Then
            Select Case Col
                Case 1
                    Dim mValue As New ItemText(String.Empty, String.Empty, String.Empty)
                    ' A confirmed lookup puts the chosen item's text into column 0. Cancelling the
                    ' lookup sets Cancel.
                    If FormStateHelpers.ShowLookupDialog("consultar", mValue, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty) Then
                        ItemGrid.TextMatrix(Row, 0) = mValue.Text
                    Else
                        Cancel = True
                    End If
                    mValue = Nothing
            End Select
        End If
    End Sub

    Private Sub CodeTextBox_TextChangedTimer() Handles CodeTextBox.TextChangedTimer
        ' The company code feeds both the IMPOSTO_REPASSE lookup and the fiscal rules, so every
        ' row is recalculated.
        RecalculateRows(-1)
    End Sub

    Private Sub RateCalculatorForm_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Saves the field values that Initialize restores through LoadFormFields on the next load.
        FormStateHelpers.SaveFormFields(Me, String.Empty)
    End Sub

    Public Sub OnConfigLinkClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ConfigLink.LinkClicked
        Dim mJanela As Boolean = FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEntryForm, False, False, True, True, "profissao", DialogMode.Normal, System.Windows.Forms.DialogResult.None)
        If mJanela Then
            Dim vCodProf As String = NORRARA.Visual.Forms.ItemData(ModeComboBox, -1)
            ' The profession code is passed on only when a profession entry is selected. The fixed
            ' entries give 0 and leave the target field unchanged.
            If Val(vCodProf) Then
                AppHost.AppSession.RecordEntryForm.CodeBox.Text = Val(NORRARA.Visual.Forms.ItemData(ModeComboBox, -1))
            End If
        End If
    End Sub

    Private Sub RateTextBox_TextChangedTimer() Handles RateTextBox.TextChangedTimer
        RefreshTotals()
    End Sub

    ''' <summary>
    ''' Adds a row and runs the item-code change handler on it. pValor and pPrazo are written
    ''' afterwards, so they replace the default 1 in column 7 and the cost already looked up into
    ''' column 6. This method does not call RefreshTotals after writing them.
    ''' </summary>
    Public Sub AddItem(ByVal pItem As String, ByVal pValor As Double, ByVal pPrazo As Double)
        Dim mRow As Integer = ItemGrid.AddRow()
        ItemGrid.TextMatrix(mRow, 0) = pItem
        ItemGrid_Change(mRow, 0, False)
        ItemGrid.TextMatrix(mRow, 7) = pValor
        ItemGrid.TextMatrix(mRow, 6) = pPrazo
    End Sub

    Private Sub OkButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OkButton.Click
        RefreshAll()
    End Sub

    Private Sub RefreshButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RefreshButton.Click
        RecalculateRows(-1)
    End Sub

    Private Sub PrintButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PrintButton.Click
        ' Output is sent to the printer only for the duration of the preview routine and is set
        ' back to screen afterwards, including when the user cancels the options dialog.
        AppSession.OutputMode = TiposSaida.Impressora
        PrintPreviewButton_Click(PrintPreviewButton, New System.EventArgs)
        AppSession.OutputMode = TiposSaida.Tela
    End Sub

    Private Sub PrintPreviewButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PrintPreviewButton.Click
        Dim vOpcoes As String() = New String() {"@"}
        Dim vOpcao As Integer = ReportHelper.ShowPrintOptions(vOpcoes, Nothing, Me.Name, 0, 0, String.Empty, False)
        ' A result of -1 means the options dialog was cancelled. Only option 1 builds the report.
        If vOpcao = -1 Then Exit Sub
        ' The form is disabled while the report is built and enabled again before this method
        ' returns.
        Me.Enabled = False
        NORRARA.Visual.Forms.Cursor(System.Windows.Forms.Cursors.WaitCursor, Nothing)
        If vOpcao = 1 Then
            ReportHelper.ShowPrintPreview(ModosImpressao.Html)
            ' The filter line records the company, the origin, the checkbox and the total. For
            ' example, with code 15 the filter begins with "Empresa=15-" followed by the name.
            ' With code 0 the company part is left out and the line starts with "/Origem=".
            Dim vFiltro As String = If(Val(CodeTextBox.Text) = 0, String.Empty, "Empresa=" & CodeTextBox.Text & "-" & ResultTextBox.Text) _
                            & "/Origem=" & ModeComboBox.Text & If(ApplyRatesCheckBox.Checked, " (Calcula Imposto)", String.Empty) _
                            & "/Lista custo real=" & ReportHelper.FormatTwoDecimals(CStr(ValEx(RateTextBox.Text, TiposNumerosValEx.Padrao)), String.Empty) _
                            & "/margem=" & TotalLabel.Text
            Dim vCabecalho As ReportHelper.ReportHeader = Nothing
            ' The grid is exported as HTML under a header built from the filter, and the export is
            ' added as one page to the preview form.
            Dim vHtml As String = ItemGrid.ExportHtml("Custo Período", String.Empty, False, True, False, ReportHelper.BuildReportHeader("Custo Período", vFiltro, True, -1, True, True, True, False, False, vCabecalho), 9, 1, String.Empty, String.Empty, False, False, String.Empty)
            AppHost.AppSession.PrintPreviewForm.AddPage(vHtml, String.Empty, True, False)
            ReportHelper.FinishPrintOutput(ModosImpressao.Html, True, False, False, String.Empty, False)
        End If
        Me.Enabled = True
        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
        BringToFront()
        NORRARA.Visual.Forms.Foco(Me, True, True)
    End Sub

    ''' <summary>
    ''' Doubles each single quote so that the value can sit inside a quoted SQL literal. For
    ''' example, D'AGUA becomes D''AGUA.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function
End Class
