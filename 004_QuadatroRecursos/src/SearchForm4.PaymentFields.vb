' Event handlers on this form keep its payment inputs consistent and derive totals from them.
' ComboGroup, ComboSort and ComboOrder form a chain: each one at index 0 hides its amount box, and
' the earlier combos reset the later ones to index 0. The two mode radio buttons switch between
' percent and value entry. These handlers share the _isLoading flag, which ClearPercentInput and
' ComputeEquivalentPercent use to refuse nested runs around RecalculateTotals. Other handlers read
' single fields from the database to fill boxes here or on other open forms. UpdateBalanceLabel
' and CalculateGrandTotals reduce the entered amounts and the grid rows to displayed totals.
Partial Public NotInheritable Class SearchForm4
    Inherits System.Windows.Forms.Form

    Private Sub UpdateFieldsEnabled(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Val reads non-numeric or empty text as 0, so only a leading 9 in the period text
        ' disables VisualTextBox13 and CalculateButton. Any other text enables them again, and the
        ' cleared text stays empty.
        If Val(Me.ComboPeriod.Text) = 9 Then
            Me.VisualTextBox13.Enabled = False
            Me.VisualTextBox13.Text = String.Empty
            Me.CalculateButton.Enabled = False
        Else
            Me.VisualTextBox13.Enabled = True
            Me.CalculateButton.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Leaving the quantity box or the price box (next handler) runs the same RecalculateQuantity.
    ''' </summary>
    Private Sub OnQuantityLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.RecalculateQuantity()
    End Sub

    Private Sub OnPriceLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.RecalculateQuantity()
    End Sub

    ''' <summary>
    ''' Does nothing unless _recalcEnabled is set. If the search text reads as 0 (empty or
    ''' non-numeric), the grid is refreshed instead. Otherwise CInt rounds to even: "12.5" saves
    ''' installment 12 and "13.5" saves installment 14.
    ''' </summary>
    Private Sub RecalculateQuantity()
        If Me._recalcEnabled Then
            If Val(Me.SearchTextBox.Text) = 0 Then
                Me.OnGridRefresh(Nothing, Nothing)
            Else
                Me.SaveInstallment(CInt(Val(Me.SearchTextBox.Text)))
            End If
        End If
    End Sub

    Private Sub UpdateToggleText(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.ExactMatchBox.Text = If(Me.ExactMatchBox.Checked, StringResources.Lookup(1277150717), StringResources.Lookup(1277150622))
    End Sub

    Private Sub OnLookupClick2(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The three empty items are filled by the lookup dialog and read only when it returns
        ' True.
        Dim codeItem As New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)
        Dim nameItem As New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)
        Dim numberItem As New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)
        Dim prompt As String = StringResources.Lookup(1276646449)
        Dim foundId As String
        If FormStateHelpers.ShowLookupDialog(prompt, New NORRARA.Visual.ItemText() {codeItem, nameItem, numberItem}, _
                                             String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty) Then
            ' Apostrophes in the name are doubled so they stay inside the quoted SQL literal. The
            ' code and number go through Val, so non-numeric entries filter on 0.
            foundId = AppSession.GetDatabase().TBLerCampoTabela(StringResources.Lookup(1277111829), StringResources.Lookup(1276743249), StringResources.Lookup(1276870961) & Replace(nameItem.Text, "'", "''") & StringResources.Lookup(1276870915) & Val(codeItem.Text) & StringResources.Lookup(1277052218) & Val(numberItem.Text), False)
            ' An empty result means no match, so a warning is shown and FilterTextBox keeps its
            ' old value.
            If foundId = String.Empty Then
                NORRARA.Geral.MsgBox(StringResources.Lookup(1277150499), MsgBoxStyle.Exclamation, String.Empty)
            Else
                Me.FilterTextBox.Text = foundId
            End If
        End If
        codeItem = Nothing
        nameItem = Nothing
        numberItem = Nothing
    End Sub

    Public Sub OnLinkSearchClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Dim result As System.Windows.Forms.DialogResult = System.Windows.Forms.DialogResult.None
        ' ShowOrActivateForm brings up ItemSelectionForm. Its Boolean result, not the
        ' DialogResult, decides whether anything is copied into it.
        Dim selected As Boolean = FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ItemSelectionForm, False, False, True, True, StringResources.Lookup(1276646449), DialogMode.None, result)

        If selected AndAlso Trim(Me.FilterTextBox.Text) <> String.Empty Then
            Dim record As NORRARA.Dados.Recordset = Nothing
            Dim errorText As String = String.Empty
            ' Runs only for a non-blank filter. The record is read only when the query reports at
            ' least one row.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.Lookup(1277150572) & Replace(Me.FilterTextBox.Text, "'", "''") & StringResources.Lookup(1276645316), record, errorText, True, String.Empty, False) > 0 Then
                ' The three boxes are written between SetUpdating(True) and SetUpdating(False),
                ' and LoadRecord runs only after updating is switched off.
                AppHost.AppSession.ItemSelectionForm.SetUpdating(True)
                AppHost.AppSession.ItemSelectionForm.GetVisualTextBox04.Text = CStr(record.Value(StringResources.Lookup(1276846295)))
                AppHost.AppSession.ItemSelectionForm.GetVisualTextBox01.Text = CStr(record.Value(StringResources.Lookup(1276685264)))
                AppHost.AppSession.ItemSelectionForm.GetVisualTextBox05.Text = CStr(record.Value(StringResources.Lookup(1276647699)))
                AppHost.AppSession.ItemSelectionForm.SetUpdating(False)
                AppHost.AppSession.ItemSelectionForm.LoadRecord()
            End If
            record = Nothing
        End If
    End Sub

    Public Sub OnLinkHelpClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        NORRARA.Geral.MsgBox(StringResources.Lookup(1277149826), MsgBoxStyle.Information, String.Empty)
    End Sub

    Private Sub ReloadAll()
        Me.RecalculateTotals(True)
    End Sub

    Private Sub OnNoteTextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The box shows only while its own trimmed text is non-empty, so text made only of spaces
        ' hides it.
        Me.RowLimitBox.Visible = Trim(Me.RowLimitBox.Text) <> String.Empty
    End Sub

    Private Sub OnPaymentTypeChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Index 0 hides the amount and resets ComboSort and ComboOrder to 0, which are the states
        ' in which their own boxes are hidden. TextBoxAmount keeps its text, but
        ' UpdateBalanceLabel skips it while the index is 0.
        If Me.ComboGroup.SelectedIndex = 0 Then
            Me.LabelAmount.Visible = False
            Me.TextBoxAmount.Visible = False
            Me.ComboSort.SelectedIndex = 0
            Me.ComboOrder.SelectedIndex = 0
        Else
            Me.LabelAmount.Visible = True
            Me.TextBoxAmount.Visible = True
        End If
    End Sub

    Private Sub OnDiscountTypeChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' DiscountValueBox is emptied when hidden, but DiscountCodeBox keeps its text.
        If Me.ComboStatus.SelectedIndex = 0 Then
            Me.DiscountCodeBox.Visible = False
            Me.DiscountValueBox.Visible = False
            Me.DiscountValueBox.Text = String.Empty
        Else
            Me.DiscountCodeBox.Visible = True
            Me.DiscountValueBox.Visible = True
        End If
    End Sub

    Private Sub OnSurchargeTypeChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Resetting ComboOrder here continues the chain started in OnPaymentTypeChanged, so hiding
        ' TextBoxTo also puts ComboOrder at index 0.
        If Me.ComboSort.SelectedIndex = 0 Then
            Me.LabelUnit.Visible = False
            Me.TextBoxTo.Visible = False
            Me.ComboOrder.SelectedIndex = 0
        Else
            Me.LabelUnit.Visible = True
            Me.TextBoxTo.Visible = True
        End If
    End Sub

    Private Sub OnTaxTypeChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.ComboOrder.SelectedIndex = 0 Then
            Me.LabelOrder.Visible = False
            Me.TextBoxFrom.Visible = False
        Else
            Me.LabelOrder.Visible = True
            Me.TextBoxFrom.Visible = True
        End If
    End Sub

    Private Sub UpdateLinkText(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.LinkModeCheckBox.Checked Then
            Me.ManageLink.Text = StringResources.Lookup(1277149986)
        Else
            Me.ManageLink.Text = StringResources.Lookup(1277101635)
        End If
    End Sub

    Private Sub ClearPercentInput()
        ' The flag blocks re-entry: while it is set, both this method and ComputeEquivalentPercent
        ' return without clearing or recalculating. The flag is dropped only after
        ' RecalculateTotals returns.
        If Not Me._isLoading Then
            Me._isLoading = True
            Me.VisualTextBox8.Text = String.Empty
            Me.RecalculateTotals(True)
            Me._isLoading = False
        End If
    End Sub

    Private Sub ComputeEquivalentPercent()
        If Not Me._isLoading Then
            Me._isLoading = True
            ' Passes VisualTextBox8's text and 100 to CalculaPercDescEquivalente and shows the
            ' result with four decimals in VisualTextBox9. FooterTextBox, the value-mode input, is
            ' cleared so only the percent feeds RecalculateTotals.
            Me.VisualTextBox9.Text = ReportHelper.FormatFourDecimals(CStr(NORRARA.Numeros.CalculaPercDescEquivalente(Me.VisualTextBox8.Text, 100)), String.Empty)
            Me.FooterTextBox.Text = String.Empty
            Me.RecalculateTotals(True)
            Me._isLoading = False
        End If
    End Sub

    Private Sub OnPercentModeChecked(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.ModeRadioA.Checked Then
            ' _isLoading is held while controls are shown, hidden and cleared. It must be False
            ' again before ClearPercentInput, which does nothing while the flag is set.
            Me._isLoading = True
            Me.Label23.Visible = True
            Me.VisualTextBox9.Visible = True
            Me.Label22.Visible = True
            Me.VisualTextBox8.Visible = True
            Me.VisualTextBox8.Text = String.Empty
            Me.ModeLabel.Visible = False
            Me.FooterTextBox.Visible = False
            Me.FooterTextBox.Text = String.Empty
            Me._isLoading = False
            Me.ClearPercentInput()
        End If
    End Sub

    ''' <summary>
    ''' Mirrors OnPercentModeChecked with the visibility swapped. It clears VisualTextBox9 and
    ''' VisualTextBox8 but leaves FooterTextBox's text as it is.
    ''' </summary>
    Private Sub OnValueModeChecked(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.ModeRadioB.Checked Then
            Me._isLoading = True
            Me.Label23.Visible = False
            Me.VisualTextBox9.Visible = False
            Me.VisualTextBox9.Text = String.Empty
            Me.Label22.Visible = False
            Me.VisualTextBox8.Visible = False
            Me.VisualTextBox8.Text = String.Empty
            Me.ModeLabel.Visible = True
            Me.FooterTextBox.Visible = True
            Me._isLoading = False
            Me.ClearPercentInput()
        End If
    End Sub

    Private Function ValidateItems(ByRef items As List(Of CartItem), ByRef message As String) As Boolean
        ' Returns False at once for a missing or empty list, or when logger level 8 is off.
        ' Otherwise True means a mismatch was found and message holds its text, while False means
        ' the stored figures agree.
        If items Is Nothing OrElse items.Count <= 0 OrElse Not AppSession.Session.Logger.IsLevelEnabled(8) Then Return False
        Dim itemCount As Integer = 0
        Dim storedTotal As Double = 0
        Dim record As NORRARA.Dados.Recordset = Nothing
        ' Each ItemId is queried once even if it repeats. For ids 5, 5 and 7, the summed count
        ' from the two queries must equal 3 to pass.
        For Each itemId As Integer In (From n In items Select id = n.ItemId).Distinct
            Dim errorText As String = String.Empty
            If AppSession.GetDatabase().TBExecutaSql(StringResources.Lookup(1277149957) & itemId & StringResources.Lookup(1277149374), record, errorText, True, String.Empty, False) > 0 Then
                ' The count and total read here accumulate over all queried ids. Ids whose query
                ' returns no rows add nothing.
                itemCount += record.ValueInteger(StringResources.Lookup(1277149329))
                storedTotal += record.ValueDouble(StringResources.Lookup(1277149414), 9)
            End If
            record = Nothing
        Next
        Dim itemsTotal As Double = (From n In items Select n.ItemPrice).Sum
        ' The count check runs first. When both checks fail, only the count message is returned.
        If itemCount <> items.Count Then
            message = StringResources.Lookup(1277149432)
            Return True
        ElseIf storedTotal <> itemsTotal Then
            message = StringResources.Lookup(1277149642)
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub OnRecalcClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.UpdateBalanceLabel()
    End Sub

    Private Sub UpdateBalanceLabel()
        Dim total As Decimal
        Dim difference As Double

        ' TextBoxTo and TextBoxFrom count only while their combos are past index 0.
        ' DiscountValueBox is emptied when hidden, so it adds 0. TextBoxAmount counts only while
        ' ComboGroup is past index 0.
        total = CDec(NORRARA.Numeros.ValEx(Me.DiscountValueBox.Text, NORRARA.Numeros.TiposNumerosValEx.teDDFW_GetValDouble) + _
                     If(Me.ComboGroup.SelectedIndex > 0, NORRARA.Numeros.ValEx(Me.TextBoxAmount.Text, NORRARA.Numeros.TiposNumerosValEx.teDDFW_GetValDouble), 0) + _
                     If(Me.ComboSort.SelectedIndex > 0, NORRARA.Numeros.ValEx(Me.TextBoxTo.Text, NORRARA.Numeros.TiposNumerosValEx.teDDFW_GetValDouble), 0) + _
                     If(Me.ComboOrder.SelectedIndex > 0, NORRARA.Numeros.ValEx(Me.TextBoxFrom.Text, NORRARA.Numeros.TiposNumerosValEx.teDDFW_GetValDouble), 0))

        ' Example: VisualTextBox20 holds 100 and the counted boxes hold 30 and 20, so total is 50
        ' and difference is 50.
        difference = NORRARA.Numeros.ValEx(Me.VisualTextBox20.Text, NORRARA.Numeros.TiposNumerosValEx.teDDFW_GetValDouble) - Convert.ToDouble(total)
        ' With nothing entered, total is 0 and the difference is forced to 0, so the label stays
        ' hidden.
        If total <= 0D Then
            difference = 0
        End If

        ' The text is set even when the label ends up hidden. When total exceeds VisualTextBox20,
        ' for example 120 against 100, the difference is -20 and the label hides.
        Me.LabelFrom.Text = StringResources.Lookup(1277152809) & _
                            NORRARA.Formatacao.Formata_Numeros(difference, 2, False, String.Empty)
        Me.LabelFrom.Visible = difference > 0
    End Sub

    Private Sub OnSelectorClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim prompt As String = StringResources.Lookup(1276646155)
        Dim selector As Object
        ' The text box passes through an Object variable into the dialog and is cast back and
        ' stored in TextBoxCode afterwards.
        selector = Me.TextBoxCode
        FormStateHelpers.ShowLookupDialog(prompt, selector, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
        Me.TextBoxCode = CType(selector, NORRARA.Visual.TextBox)
    End Sub

    Private Sub OnCodeLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Runs on every leave. A non-numeric code reads as 0, and TextBoxPeriod receives whatever
        ' single field the query returns.
        Me.TextBoxPeriod.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.Lookup(1276650351), StringResources.Lookup(1276694838), StringResources.Lookup(1276644309) & Val(Me.TextBoxCode.Text), False)
    End Sub

    Public Sub OnLinkSelectClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Dim result As System.Windows.Forms.DialogResult = System.Windows.Forms.DialogResult.None
        Dim selected As Boolean = FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditForm7, False, False, True, True, StringResources.Lookup(1276646155), DialogMode.None, result)

        ' The code is copied only when ShowOrActivateForm returns True.
        If selected Then
            AppHost.AppSession.RecordEditForm7.CodeTextBox.Text = Me.TextBoxCode.Text
        End If
    End Sub

    Private Sub CalculateGrandTotals()
        ' With an empty grid, neither the totals nor any message is touched.
        If Me.GridColumns.Rows > 0 Then
            Dim row As Integer
            Dim record As NORRARA.Dados.Recordset
            Dim quantity As Double
            Dim regularTotal As Double = 0
            Dim fixedTotal As Double = 0
            Dim lotTotal As Double = 0
            Dim code, unit As String
            Dim grandTotal As Double
            Dim unitCost As Double

            For row = 0 To Me.GridColumns.Rows - 1
                ' Only rows whose column 1 reads as 0 are priced. Column 2 holds the code, column
                ' 6 the unit and column 7 the quantity.
                If Val(Me.GridColumns.TextMatrix(row, 1)) = 0 Then
                    record = Nothing
                    code = Me.GridColumns.TextMatrix(row, 2)
                    Dim lotCode As String = String.Empty
                    ' lotCode first receives any error text from the query. For non-fixed rows it
                    ' is later overwritten with a field from the record.
                    If AppSession.GetDatabase().TBExecutaSql(StringResources.Lookup(1277152830) & Replace(code, "'", "''") & StringResources.Lookup(1276645316), record, lotCode, True, String.Empty, False) > 0 Then
                        Dim isFixed As Boolean = record.ValueInteger(StringResources.Lookup(1277153167)) = 1
                        unit = Me.GridColumns.TextMatrix(row, 6)
                        quantity = NORRARA.Numeros.ValEx(Me.GridColumns.TextMatrix(row, 7), NORRARA.Numeros.TiposNumerosValEx.teDDFW_GetValDouble)
                        ' Converts the quantity from the row's unit to the record's unit, passing
                        ' it through a string and parsing it again. The unit variable then takes
                        ' the record's unit for ComputeLotCost.
                        quantity = NORRARA.Numeros.ValEx(AccountingRules.ConvertUnitValue(unit, record.ValueStr(StringResources.Lookup(1277014561)), CStr(quantity), code, False), NORRARA.Numeros.TiposNumerosValEx.teDDFW_GetValDouble)
                        unit = record.ValueStr(StringResources.Lookup(1277014561))
                        unitCost = record.ValueDouble(StringResources.Lookup(1277153251), 9)
                        If isFixed Then
                            fixedTotal += unitCost * quantity
                        Else
                            regularTotal += unitCost * quantity
                            Dim lotValue As Double
                            Dim lotCost As Double = 0
                            lotValue = 0
                            lotCode = record.ValueStr(StringResources.Lookup(1277153271))
                            Dim lotFlag As Boolean = False
                            ' A lot value is added only when ComputeLotCost returns True.
                            If AccountingRules.ComputeLotCost(code, quantity, unit, lotCode, lotCost, lotValue, lotFlag) Then
                                lotTotal += lotValue
                            End If
                        End If
                    End If
                    record = Nothing
                End If
            Next

            ' Fixed rows replace lot costs instead of adding to them. Regular 40, fixed 0 and lot
            ' 15 give 55, while regular 40, fixed 10 and lot 15 give 50.
            grandTotal = regularTotal + If(fixedTotal > 0, fixedTotal, lotTotal)
            ' Both boxes are written before the check below, so they show the totals even when the
            ' warning appears.
            Me.VisualTextBox4.Text = ReportHelper.FormatUnitCell(CStr(grandTotal), String.Empty, False)
            Me.VisualTextBox5.Text = ReportHelper.FormatUnitCell(CStr(regularTotal), String.Empty, False)
            If grandTotal <= 0 Then
                NORRARA.Geral.MsgBox(StringResources.Lookup(1277153223), MsgBoxStyle.Exclamation, String.Empty)
                Return
            End If
            NORRARA.Geral.MsgBox(StringResources.Lookup(1277153042), MsgBoxStyle.Information, String.Empty)
        End If
    End Sub
End Class
