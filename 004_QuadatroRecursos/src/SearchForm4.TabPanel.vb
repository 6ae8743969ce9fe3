' Keeps a form's invoice-related panel and grid in step with the current code and record.
' ToggleTabPanel runs on the cbNotaFiscal state. When checked, it shows ResultsTab, works out an
' amount, fills a control number and saves; when unchecked, it hides the tab and clears those
' fields. OnCodeChanged reads one database row keyed by tbNFiscalCPFCNPJ and AmountTextBox, then
' sets flags, PageSizeCombo and the visibility of the name controls. ReloadCalculations loads
' session values into _totals and the compact boxes, then calls SelectRow(-1), RecalculateAll and
' ToggleNoteText in that order. SelectRow decides cbNotaFiscal.Checked and may force TypeCombo
' before UpdateColumnVisibility shows or hides grid column 52.
Imports NORRARA.Visual.Forms
Imports NORRARA.Numeros
Imports NORRARA.Dados

Partial Public NotInheritable Class SearchForm4
    Inherits Form

#Region "Variaveis"

#End Region

    ''' <summary>
    ''' The amount is built in stages inside PageSizeTextBox. Each stage is written back as text and
    ''' re-read with ValEx, so later stages see the value that the earlier ones formatted.
    ''' </summary>
    Public Sub ToggleTabPanel(ByVal sender As Object, ByVal e As System.EventArgs)

        If cbNotaFiscal.Checked Then
            ExibeTab(MainTabs, ResultsTab, 4)
            OnGridRefresh(SortCombo, New EventArgs)
            ' Val reads the leading number of the combo text, so "2 - x" selects Case 2. Empty or
            ' non-numeric text gives 0 and falls to Case Else.
            Select Case Val(PageSizeCombo.Text)
                Case 5
                    PageSizeTextBox.Text = ReportHelper.FormatTwoDecimals(CStr(SumUntilSecondMarker()), String.Empty)
                Case 4
                    PageSizeTextBox.Text = ReportHelper.FormatTwoDecimals(CStr(SumUnclassifiedRows()), String.Empty)
                Case 3
                    PageSizeTextBox.Text = ReportHelper.FormatTwoDecimals(CStr(ValEx(VisualTextBox22.Text) + ValEx(tbValorPgtoTerceiros.Text)), String.Empty)
                Case 2
                    ' With no third-party value, the result is VisualTextBox20 minus
                    ' VisualTextBox22, floored at zero. For example, 100 and 30 give 70, while 100
                    ' and 130 give -30, which becomes 0. A positive third-party value is used as
                    ' it stands.
                    If ValEx(tbValorPgtoTerceiros.Text) <= 0 Then
                        PageSizeTextBox.Text = ReportHelper.FormatTwoDecimals(CStr(ValEx(VisualTextBox20.Text) - ValEx(VisualTextBox22.Text)), String.Empty)
                        If ValEx(PageSizeTextBox.Text) < 0 Then
                            PageSizeTextBox.Text = ReportHelper.FormatTwoDecimals(CStr(0), String.Empty)
                        End If
                    Else
                        PageSizeTextBox.Text = ReportHelper.FormatTwoDecimals(tbValorPgtoTerceiros.Text, String.Empty)
                    End If
                Case 1
                    PageSizeTextBox.Text = ReportHelper.FormatTwoDecimals(VisualTextBox22.Text, String.Empty)
                Case 6
                    PageSizeTextBox.Text = ReportHelper.FormatTwoDecimals(CStr(ValEx(VisualTextBox20.Text) - ValEx(VisualTextBox19.Text)), String.Empty)
                Case Else
                    PageSizeTextBox.Text = ReportHelper.FormatTwoDecimals(VisualTextBox20.Text, String.Empty)
            End Select
            ' All modes then subtract the same four totals. For example, 70 minus (5 + 0 + 10 + 0)
            ' leaves 55.
            PageSizeTextBox.Text = ReportHelper.FormatTwoDecimals(CStr(ValEx(PageSizeTextBox.Text) - _totals.Value03 - _totals.Value08 - _totals.Value13 - _totals.Value17), String.Empty)
            ' A negative remainder is replaced by the formatted cached resource string instead of
            ' being kept.
            If ValEx(PageSizeTextBox.Text) < 0 Then
                PageSizeTextBox.Text = ReportHelper.FormatTwoDecimals(StringResources.GetCachedString(1276648305), String.Empty)
            End If
            ' This step applies to every positive mode except 6, so Case Else with 0 and mode 6
            ' skip it. The percentage path needs both a positive VisualTextBox9 and ModeRadioA
            ' checked. Otherwise a positive FooterTextBox value is subtracted.
            If Val(PageSizeCombo.Text) > 0 And Val(PageSizeCombo.Text) <> 6 Then
                If ValEx(VisualTextBox9.Text) > 0 AndAlso ModeRadioA.Checked Then
                    ' The result is stored with CStr rather than FormatTwoDecimals, so it keeps
                    ' full precision until the next formatting step.
                    PageSizeTextBox.Text = CStr(CalculaPercentual(ValEx(PageSizeTextBox.Text), ValEx(VisualTextBox9.Text), True, False))
                ElseIf ValEx(FooterTextBox.Text) > 0 Then
                    PageSizeTextBox.Text = CStr(ValEx(PageSizeTextBox.Text) - ValEx(FooterTextBox.Text))
                End If

            End If

            ' An amount already paid is deducted with a floor of zero. For example, 55 minus 60
            ' gives 0.
            If ValEx(tbValorPAGO.Text) > 0 Then
                Dim mmTemp As Double
                mmTemp = ValEx(PageSizeTextBox.Text) - ValEx(tbValorPAGO.Text)
                If mmTemp < 0 Then
                    mmTemp = 0
                End If
                PageSizeTextBox.Text = ReportHelper.FormatTwoDecimals(CStr(mmTemp), String.Empty)
            End If

            ' TextBoxAmount mirrors the final computed amount.
            TextBoxAmount.Text = PageSizeTextBox.Text

            TextBoxTo.Text = String.Empty
            TextBoxFrom.Text = String.Empty

            ' There are three sources for the control number: ValueTextBox when the record is
            ' locked, the stored field plus one when a matching row exists, or a new code from
            ' TBNovoCodigo. Single quotes in SearchKeyTextBox are doubled so the text stays a
            ' valid SQL literal.
            If _isLocked Then
                tbNFiscalControle.Text = ValueTextBox.Text
            ElseIf AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276730715), StringResources.GetCachedString(1276648071) & Replace(SearchKeyTextBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                ' Val turns an empty or non-numeric stored value into 0, so the number becomes 1.
                tbNFiscalControle.Text = CStr(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277112411), StringResources.GetCachedString(1276730715), StringResources.GetCachedString(1276648071) & Replace(SearchKeyTextBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), False)) + 1)
            Else
                tbNFiscalControle.Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276867844), StringResources.GetCachedString(1276870961) & Replace(SearchKeyTextBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), False, True, False, String.Empty, String.Empty)
            End If
            ' CInt rounds the Val result to an integer; a zero or blank SearchTextBox skips
            ' SaveInstallment.
            If _recalcEnabled AndAlso Val(SearchTextBox.Text) <> 0 Then
                SaveInstallment(CInt(Val(SearchTextBox.Text)))
            End If

            ' Saving comes last, so it sees every field set above.
            SaveRecord(Nothing, Nothing)
        Else
            ' Clearing these fields means a later check starts the calculation from empty amounts
            ' and the first SortCombo item.
            OcultaTab(MainTabs, ResultsTab)
            SearchTextBox.Text = String.Empty
            ShowHiddenBox.Checked = False
            SelectAllBox.Checked = False
            PageSizeTextBox.Text = String.Empty
            TextBoxAmount.Text = String.Empty
            TextBoxTo.Text = String.Empty
            TextBoxFrom.Text = String.Empty
            tbValorPAGO.Text = String.Empty
            tbNFiscalControle.Text = String.Empty
            SortCombo.SelectedIndex = 0
            ResultsLabel.Visible = False
        End If
    End Sub

    Private Sub OnCodeChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' ExactMatchBox is shown only for three specific cached codes.
        ExactMatchBox.Visible = tbNFiscalCPFCNPJ.Text = StringResources.GetCachedString(1277119019) OrElse tbNFiscalCPFCNPJ.Text = StringResources.GetCachedString(1277119030) OrElse tbNFiscalCPFCNPJ.Text = StringResources.GetCachedString(1277121631)
        Dim mmRs As Recordset = Nothing
        ' These fields are cleared before the query, so a code with no matching row leaves them
        ' empty and the name controls hidden.
        CodeTextBox.Text = String.Empty
        LabelName.Visible = False
        CType(TextBoxName, Control).Visible = False
        lbSelecionarPF.Visible = False
        TextBoxName.Text = String.Empty

        ' The query key is the code with single quotes doubled plus the numeric value of
        ' AmountTextBox. A positive return is treated as a found row in mmRs.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277091938) & Replace(tbNFiscalCPFCNPJ.Text, "'", "''") & StringResources.GetCachedString(1277086302) & CStr(Val(AmountTextBox.Text)), mmRs, String.Empty, True, String.Empty, False) > 0 Then

            ' _bypassPricing is true only when the field's value is exactly 1.
            _bypassPricing = Val(mmRs.Value(StringResources.GetCachedString(1277086689))) = 1
            ' A blank field leaves CodeTextBox empty. Otherwise the value is copied in, or
            ' appended after a separator only when InStr, comparing case-insensitively, does not
            ' find it already present.
            If Trim(CStr(mmRs.Value(StringResources.GetCachedString(1276979151)))) <> String.Empty Then
                If Trim(CodeTextBox.Text) = String.Empty Then
                    CodeTextBox.Text = Trim(CStr(mmRs.Value(StringResources.GetCachedString(1276979151))))
                ElseIf InStr(1, CodeTextBox.Text, CStr(mmRs.Value(StringResources.GetCachedString(1276979151))), CompareMethod.Text) = 0 Then
                    CodeTextBox.Text = Trim(CodeTextBox.Text) & StringResources.GetCachedString(1276641789) & Trim(CStr(mmRs.Value(StringResources.GetCachedString(1276979151))))
                End If
            End If
            LookupTextBox.Text = CStr(mmRs.Value(StringResources.GetCachedString(1276650351)))

            ' Only the first character of the code is parsed. "1", "2" or "3" pick one resource,
            ' while any other digit or a non-digit, which Val reads as 0, picks the other.
            Select Case Val(Microsoft.VisualBasic.Left(tbNFiscalCPFCNPJ.Text, 1))
                Case 1, 2, 3
                    QuickSearchTextBox.Text = StringResources.GetCachedString(1276989742)
                Case Else
                    QuickSearchTextBox.Text = StringResources.GetCachedString(1277092327)
            End Select

            ' The calculation scope counts as cancelled only when this field is 3.
            _calcScope.IsCancelled = Val(mmRs.Value(StringResources.GetCachedString(1277086658))) = 3
            ' CStr(Val(...)) normalizes the stored number before matching, so "02" is looked up as
            ' "2".
            PageSizeCombo.SelectedIndex = LocalizaItemCombo(PageSizeCombo, CStr(Val(mmRs.Value(StringResources.GetCachedString(1276978989)))), True, True, -1)
            ' The name controls appear only when one field is 1 and another is 60 or 500.
            If mmRs.ValueInteger(StringResources.GetCachedString(1277130755)) = 1 Then
                Select Case mmRs.ValueInteger(StringResources.GetCachedString(1276843262))
                    Case 60, 500
                        LabelName.Visible = True
                        CType(TextBoxName, Control).Visible = True
                        lbSelecionarPF.Visible = True
                End Select
            End If
        Else
            ' With no row, the flags and combo go back to their defaults, and QuickSearchTextBox
            ' gets the same resource as the Case Else above.
            _bypassPricing = False
            _calcScope.IsCancelled = False
            LookupTextBox.Text = String.Empty
            QuickSearchTextBox.Text = StringResources.GetCachedString(1277092327)
            PageSizeCombo.SelectedIndex = 0
        End If
    End Sub

    Private Sub SyncRowCountCombo()
        ' The level comes from AccountingRules for the numeric value of SearchTextBox.
        Dim mmNivel As Integer = AccountingRules.GetProductLevel(CInt(Val(SearchTextBox.Text)))
        If mmNivel <> Val(SortCombo.Text) Then
            SortCombo.SelectedIndex = LocalizaItemCombo(SortCombo, CStr(mmNivel), True, True, -1)
        End If
        ' This check runs even when the combo already matched, so a grid whose row count differs
        ' from the combo value is still refreshed.
        If ResultGrid.Rows <> Val(SortCombo.Text) Then
            OnGridRefresh(SortCombo, New EventArgs)
        End If
    End Sub

    Private Sub ReloadCalculations()
        ' Six totals are read from one session section, and ValEx turns each stored text into a
        ' number.
        _totals.Value12 = ValEx(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276989993)))
        _totals.Value14 = ValEx(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276989973)))
        _totals.Value16 = ValEx(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276989955)))
        _totals.Value18 = ValEx(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276990067)))
        _totals.Value05 = ValEx(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276990196)))
        _totals.Value10 = ValEx(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276990157)))

        ' When the record's field is 1, the compact boxes take per-record table values; otherwise
        ' they take the session defaults.
        If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086642), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & Replace(tbNFiscalCPFCNPJ.Text, "'", "''") & StringResources.GetCachedString(1277086302) & CStr(Val(AmountTextBox.Text)), False)) = 1 Then
            CompactSearchBox.Text = ReportHelper.FormatTwoDecimalsMasked(CStr(ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086606), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & Replace(tbNFiscalCPFCNPJ.Text, "'", "''") & StringResources.GetCachedString(1277086302) & CStr(Val(AmountTextBox.Text)), False))), String.Empty)
            CompactLimitBox.Text = ReportHelper.FormatTwoDecimalsMasked(CStr(ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086612), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & Replace(tbNFiscalCPFCNPJ.Text, "'", "''") & StringResources.GetCachedString(1277086302) & CStr(Val(AmountTextBox.Text)), False))), String.Empty)
        Else
            CompactSearchBox.Text = ReportHelper.FormatTwoDecimalsMasked(CStr(ValEx(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276990091)))), String.Empty)
            CompactLimitBox.Text = ReportHelper.FormatTwoDecimalsMasked(CStr(ValEx(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276990108)))), String.Empty)
        End If

        ' SelectRow runs first because it can change cbNotaFiscal and TypeCombo, which
        ' RecalculateAll and ToggleNoteText run after.
        SelectRow(-1)
        RecalculateAll()
        ToggleNoteText()
    End Sub

    Private Sub SelectRow(ByVal lastRow As Integer)
        Dim mmAchou As Boolean
        Dim mmLinha As Integer
        Dim mmInicio As Integer = 0

        ' A negative lastRow means scanning the whole grid from row 0. Any other value makes
        ' mmInicio equal lastRow, so only that single row is checked.
        If lastRow < 0 Then
            lastRow = GridColumns.Rows - 1
            mmInicio = 0
        Else
            mmInicio = lastRow
        End If

        mmAchou = False
        Dim mmForcaTipo As Boolean = False

        ' The record's own field decides early: 1 marks a match at once, and 4 asks for TypeCombo
        ' to be forced further down.
        Select Case Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086658), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & Replace(tbNFiscalCPFCNPJ.Text, "'", "''") & StringResources.GetCachedString(1277086302) & CStr(Val(AmountTextBox.Text)), False))
            Case 1
                mmAchou = True
            Case 4
                mmForcaTipo = True
        End Select

        If Not mmAchou Then
            ' Any of these twelve cached codes counts as a match without looking at the grid.
            Select Case Trim(tbNFiscalCPFCNPJ.Text)
                Case StringResources.GetCachedString(1277119019), StringResources.GetCachedString(1277119030), StringResources.GetCachedString(1277130777), StringResources.GetCachedString(1277130852), StringResources.GetCachedString(1277130880), StringResources.GetCachedString(1277130915), StringResources.GetCachedString(1277130926), StringResources.GetCachedString(1277130933), StringResources.GetCachedString(1277131542), StringResources.GetCachedString(1277131549), StringResources.GetCachedString(1277131562), StringResources.GetCachedString(1277131593)
                    mmAchou = True
            End Select
        End If

        If Not mmAchou Then
            For mmLinha = mmInicio To lastRow
                ' Only rows whose column 1 is 1 are tested. Each row's column 2 code is looked up
                ' the same way as the record, and the loop stops at the first match.
                If Val(GridColumns.TextMatrix(mmLinha, 1)) = 1 Then
                    mmAchou = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086658), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & Replace(GridColumns.TextMatrix(mmLinha, 2), "'", "''") & StringResources.GetCachedString(1276979104), False)) = 1
                    If Not mmAchou Then
                        Select Case GridColumns.TextMatrix(mmLinha, 2)
                            Case StringResources.GetCachedString(1277119019), StringResources.GetCachedString(1277119030), StringResources.GetCachedString(1277130777), StringResources.GetCachedString(1277130852), StringResources.GetCachedString(1277130880), StringResources.GetCachedString(1277130915), StringResources.GetCachedString(1277130926), StringResources.GetCachedString(1277130933), StringResources.GetCachedString(1277131542), StringResources.GetCachedString(1277131549), StringResources.GetCachedString(1277131562), StringResources.GetCachedString(1277131593)
                                mmAchou = True
                        End Select
                    End If
                    If mmAchou Then
                        Exit For
                    End If
                End If
            Next
        End If

        ' An empty grid makes the loop run zero times, so the box ends unchecked unless an earlier
        ' test matched.
        cbNotaFiscal.Checked = mmAchou

        ' The type is forced only when the record field was 4 and TypeCombo is not already 3 or 7.
        ' The layout is then updated for the new type.
        If mmForcaTipo AndAlso Val(TypeCombo.Text) <> 3 AndAlso Val(TypeCombo.Text) <> 7 Then
            TypeCombo.SelectedIndex = LocalizaItemCombo(TypeCombo, StringResources.GetCachedString(1276963728), True, True, -1)
            UpdateLayoutForCount(Nothing, Nothing)
        End If

        ' Column visibility is re-evaluated on every call, after any type change.
        UpdateColumnVisibility()
    End Sub

    Private Sub UpdateColumnVisibility()
        ' The Cols > 52 guard makes sure index 52 exists before it is read or set. OrElse skips
        ' the database read when the type is already 3.
        If GridColumns.IsReady AndAlso GridColumns.Cols > 52 Then
            Dim mmVisivel As Boolean = (Val(TypeCombo.Text) = 3 OrElse Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086658), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & Replace(tbNFiscalCPFCNPJ.Text, "'", "''") & StringResources.GetCachedString(1277086302) & CStr(Val(AmountTextBox.Text)), False)) = 4) AndAlso AccountingRules.IsFirstFlagEnabled()
            ' The column is written only when its visibility actually changes.
            If GridColumns.ColVisible(52) <> mmVisivel Then
                GridColumns.ColVisible(52) = mmVisivel
            End If
        End If
    End Sub

End Class
