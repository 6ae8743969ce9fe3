Imports EN = NORRARA

Partial Public NotInheritable Class SearchForm4
    Inherits Form

    Public Sub RecalculateTotals(am As Boolean)
        ' Efetua cálculos de preço
        Dim wCont As Integer, wNumero As String
        Dim wBaseCalc As Double, wPrecoCalc As Double, wVlCalc As Double
        Dim wListaPromocional As List(Of QuoteLine)
        Dim wAux As Double, wTotalGeral As Double, wDescPromocional As Double
        Dim wAplicaItemPromo As Boolean
        Dim wPreco As Double, wVlTotalUnitario As Double, wVlTotalPromo As Double, wMkpItem As Double, wPercMkpPromo As Double
        Dim wTotalOutros As Double = 0.0
        Dim wTotalServicos As Double = 0.0

        If AllowEdit = True Then
            Exit Sub
        End If

        If _allowEditBackingField = True Then
            Exit Sub
        End If

        _allowEditBackingField = True

        If _recalcEnabled = False OrElse VisualCheckBox2.Checked = False Then
            _allowEditBackingField = False
            RecalculateRows(-1, True)
            Exit Sub
        End If

        Dim wCalcItem As Double, wTotalBase As Double, wTotalPromo As Double, wTotalReducao As Double, wTotalDescontos As Double
        Dim wTotalIcms As Double, wTipoItem As Double, wQuant As Double, wPercSubst As Double, wPercReferenteCalc As Double
        Dim wDiferenca As Decimal
        Dim wIndice As Integer
        Dim wTotalSubst As Double, wTotalItens As Double, wTotalDifal As Double
        Dim wUsaDescontoSub As Boolean, wNotaAditional As Boolean
        Dim wVlUnitario As Double, wDescPatrimonial As Double, wDescPatrimonialPromo As Double, wVlIcms As Double
        Dim wVlDifal As Double, wTotalPerc As Double, wDescUnitario As Double, wPercMkpPromoCalc As Double
        Dim wTotalAdicional As Double, wPercBase As Double, wTotalSt As Double, wTtCredBase As Double
        Dim wCalculaMarkup As Boolean, wDescRateadoIcms As Boolean, wEhCalculoST As Boolean
        Dim wQuantProduto As Decimal
        Dim wAplicaPromocao As Boolean
        Dim wLimitePromocional As Double, wMarkup As Double, wMkpPadrao As Double, wMkpPromoPadrao As Double, wVlDescAdic As Double
        Dim wItemCalc As QuoteLine
        Dim wBaseSubst As Double, wVlSubst As Double, wBaseIcms As Double, wAproveitamento As Double, wPercQuant As Double
        Dim wDescItemPromo As QuoteLine
        Dim wAliqIcms As Double, wTtPercCfop As Double, wPercRef As Double, wTtDebBase As Double
        Dim wItemAditional As Boolean = True
        wNotaAditional = True
        Dim wNfComGrade As Boolean = FiscalItemRules.IsFeatureEnabled()
        Dim wNfSeparada As Boolean = FiscalItemRules.IsSubModeEnabled()
        Dim wTtCFOP As Boolean, wTemCredito As Boolean, wPermiteDescPatronalSubst As Boolean
        Dim wAplicaDescAdic As Boolean, wDescAdicSobreCamposExtraTrib As Boolean, wIcmsProdutoSobreDesconto As Boolean
        Dim wPerReducao As Decimal, wValorReducao As Decimal
        Dim wPercCfop As Double, wCst As Double
        Dim wDescEhRateado As Boolean
        Dim wNfSoProdutos As Boolean = FiscalItemRules.HasRoundingAdjustment()
        Dim wNotaSubContem As Boolean = False

        wQuantProduto = CDec(EN.Numeros.ValEx(VisualTextBox13.Text, EN.Numeros.TiposNumerosValEx.Nenhum))

        wAplicaPromocao = wQuantProduto > 0D

        wLimitePromocional = 0.0
        wListaPromocional = Nothing

        Dim wIncluiPromocao As Boolean = IncludeInactiveBox.Checked
        wPermiteDescPatronalSubst = VisualCheckBox1.Checked

        Dim wReferente As Double, wPerSubstituicao As Double

        If wAplicaPromocao = True Then
            wListaPromocional = New List(Of QuoteLine)

            For wCont = 0 To GridColumns.Rows - 1
                wItemCalc = New QuoteLine

                wItemCalc.Description = String.Empty

                If Val(GridColumns.TextMatrix(wCont, 1)) = 0.0 Then  ' Item de produto
                    wItemCalc.Description = GridColumns.TextMatrix(wCont, 2)
                    wItemCalc.Quantity = CDec(EN.Numeros.ValEx(GridColumns.TextMatrix(wCont, 9), EN.Numeros.TiposNumerosValEx.Nenhum))
                    wItemCalc.UnitPrice = CDec(EN.Numeros.ValEx(GridColumns.TextMatrix(wCont, 7), EN.Numeros.TiposNumerosValEx.Nenhum))
                    wItemCalc.Discount = CDec(EN.Numeros.ValEx(GridColumns.TextMatrix(wCont, 53), EN.Numeros.TiposNumerosValEx.Nenhum))
                    wItemCalc.TaxRate = 0D
                    wItemCalc.IsActive = False

                    If wItemCalc.Description = StringResources.GetCachedString(1277117186) Then
                        wItemCalc.IsActive = True
                    ElseIf wItemCalc.Description = StringResources.GetCachedString(1277117206) Then
                        wItemCalc.IsActive = False
                    Else
                        wTipoItem = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843665), StringResources.GetCachedString(1276685106), String.Concat(StringResources.GetCachedString(1276648071), wItemCalc.Description, StringResources.GetCachedString(1276645316)), False))

                        If wTipoItem = 1.0 OrElse
                            wTipoItem = 3.0 OrElse
                            wTipoItem = 4.0 OrElse wTipoItem = 5.0 OrElse wTipoItem = 6.0 Then
                            wItemCalc.IsActive = True
                        Else
                            wItemCalc.IsActive = False
                        End If
                    End If

                End If

                wListaPromocional.Add(wItemCalc)
            Next

            wLimitePromocional = CDbl(AccountingRules.SumEntryTotals(wListaPromocional, wNotaSubContem, True))

        End If

        wEhCalculoST = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276979161), StringResources.GetCachedString(1276712464), String.Concat(StringResources.GetCachedString(1276648071), OperationCodeBox.Text, StringResources.GetCachedString(1277086302), CStr(Val(AmountTextBox.Text))), False)) = 1.0
        wDescRateadoIcms = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276979161), StringResources.GetCachedString(1276712464), String.Concat(StringResources.GetCachedString(1276648071), OperationCodeBox.Text, StringResources.GetCachedString(1277086302), CStr(Val(AmountTextBox.Text))), False)) = 2.0

        wUsaDescontoSub = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086588), StringResources.GetCachedString(1276712464), String.Concat(StringResources.GetCachedString(1276648071), OperationCodeBox.Text, StringResources.GetCachedString(1277086302), CStr(Val(AmountTextBox.Text))), False)) = 1.0

        wTtPercCfop = EN.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276979173), StringResources.GetCachedString(1276712464), String.Concat(StringResources.GetCachedString(1276648071), OperationCodeBox.Text, StringResources.GetCachedString(1277086302), CStr(Val(AmountTextBox.Text))), False), EN.Numeros.TiposNumerosValEx.Nenhum)
        wPercRef = EN.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276979099), StringResources.GetCachedString(1276712464), String.Concat(StringResources.GetCachedString(1276648071), OperationCodeBox.Text, StringResources.GetCachedString(1277086302), CStr(Val(AmountTextBox.Text))), False), EN.Numeros.TiposNumerosValEx.Nenhum)
        wTtCFOP = Not (Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277135919), StringResources.GetCachedString(1276712464), String.Concat(StringResources.GetCachedString(1276648071), OperationCodeBox.Text, StringResources.GetCachedString(1277086302), CStr(Val(AmountTextBox.Text))), False)) = 0.0)

        wCalculaMarkup = AccountingRules.ResolveFlagValue(OperationCodeBox.Text, CInt(Val(AmountTextBox.Text)), False)

        _recalcEnabled = False

        wMarkup = EN.Numeros.ValEx(ReportHelper.FormatTwoDecimals(VisualTextBox9.Text, String.Empty), EN.Numeros.TiposNumerosValEx.Nenhum)

        wVlUnitario = 0.0

        If ModeRadioB.Checked = True Then
            wVlUnitario = Math.Round(EN.Numeros.ValEx(FooterTextBox.Text, EN.Numeros.TiposNumerosValEx.Nenhum), 2)
            wMarkup = 0.0
        End If

        wReferente = CalculateWeightedTotal()

        wTotalIcms = wVlUnitario
        wTotalGeral = 0.0
        wTotalItens = 0.0
        wTotalPromo = 0.0
        wTotalServicos = 0.0
        wTotalBase = 0.0
        wTotalSt = 0.0
        wTtDebBase = 0.0
        wTotalReducao = 0.0
        wTotalDifal = 0.0
        wTtCredBase = 0.0
        wTotalDescontos = 0.0
        wTotalOutros = 0.0
        wTotalSubst = 0.0
        wTotalAdicional = 0.0

        wPerSubstituicao = EN.Numeros.ValEx(VisualTextBox11.Text, EN.Numeros.TiposNumerosValEx.Nenhum)
        wMkpPadrao = EN.Numeros.ValEx(CompactSearchBox.Text, EN.Numeros.TiposNumerosValEx.Nenhum)
        wMkpPromoPadrao = EN.Numeros.ValEx(PromoMarkupBox.Text, EN.Numeros.TiposNumerosValEx.Nenhum)

        wDescEhRateado = GridColumns.AutoRedraw
        GridColumns.AutoRedraw = False

        wVlDescAdic = 0.0

        wAplicaDescAdic = FooterCheck.Checked AndAlso AccountingRules.IsFeatureEnabled()

        wDescAdicSobreCamposExtraTrib = False

        If wAplicaDescAdic = True Then
            wVlDescAdic = EN.Numeros.ValEx(ReadOnlyTextBox.Text, EN.Numeros.TiposNumerosValEx.Nenhum)
            wDescAdicSobreCamposExtraTrib = CheckBoxExact.Checked
        End If

        wIcmsProdutoSobreDesconto = FiscalItemRules.IsTertiaryFlagSet()

        _totals.SurchargeRate = FiscalItemRules.GetGlobalValue(SurchargeCodeBox.Text)
        _totals.SurchargeOnBase = 0.0
        _totals.SurchargeOnCredit = 0.0

        For wCont = 0 To GridColumns.Rows - 1
            wNumero = GridColumns.TextMatrix(wCont, 2)

            If Val(GridColumns.TextMatrix(wCont, 1)) = 1.0 Then
                wEhCalculoST = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276979161), StringResources.GetCachedString(1276712464), String.Concat(StringResources.GetCachedString(1276648071), wNumero, StringResources.GetCachedString(1276979104)), False)) = 1.0
                wDescRateadoIcms = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276979161), StringResources.GetCachedString(1276712464), String.Concat(StringResources.GetCachedString(1276648071), wNumero, StringResources.GetCachedString(1276979104)), False)) = 2.0

                wUsaDescontoSub = wUsaDescontoSub Or (Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086588), StringResources.GetCachedString(1276712464), String.Concat(StringResources.GetCachedString(1276648071), wNumero, StringResources.GetCachedString(1276979104)), False)) = 1.0)
                wTtCFOP = Not (Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277135919), StringResources.GetCachedString(1276712464), String.Concat(StringResources.GetCachedString(1276648071), wNumero, StringResources.GetCachedString(1276979104)), False)) = 0.0)

                wCalculaMarkup = AccountingRules.ResolveFlagValue(wNumero, 0, False)

                wTtPercCfop = EN.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276979173), StringResources.GetCachedString(1276712464), String.Concat(StringResources.GetCachedString(1276648071), wNumero, StringResources.GetCachedString(1276979104)), False), EN.Numeros.TiposNumerosValEx.Nenhum)
                wPercRef = EN.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276979099), StringResources.GetCachedString(1276712464), String.Concat(StringResources.GetCachedString(1276648071), wNumero, StringResources.GetCachedString(1276979104)), False), EN.Numeros.TiposNumerosValEx.Nenhum)

            ElseIf Val(GridColumns.TextMatrix(wCont, 1)) = 0.0 Then ' Itens
                wPreco = 0.0

                If wAplicaPromocao AndAlso wListaPromocional(wCont).IsActive Then
                    wDescItemPromo = wListaPromocional(wCont)

                    If wNotaSubContem Then
                        wPreco = AccountingRules.CalculatePercentage(CDbl(wDescItemPromo.Discount * wDescItemPromo.UnitPrice), CDbl(wQuantProduto), wLimitePromocional)
                    Else
                        wPreco = AccountingRules.CalculatePercentage(CDbl(wDescItemPromo.GetSubtotal()), CDbl(wQuantProduto), wLimitePromocional)
                    End If

                    wPreco = Math.Round(wPreco, 2)
                    wDescItemPromo.TaxRate = CDec(wPreco)
                    wListaPromocional(wCont) = wDescItemPromo
                End If

                GridColumns.TextMatrix(wCont, 54) = CStr(wPreco)

                wBaseSubst = 0.0
                wVlSubst = 0.0
                wVlTotalUnitario = 0.0
                wDescPatrimonial = 0.0
                wVlTotalPromo = 0.0
                wDescPatrimonialPromo = 0.0
                wBaseIcms = 0.0
                wVlIcms = 0.0
                wVlDifal = 0.0
                wAproveitamento = 0.0
                wTotalPerc = 0.0
                wPercQuant = 0.0
                wQuant = 0.0
                wCalcItem = 0.0

                wMkpItem = EN.Numeros.ValEx(GridColumns.TextMatrix(wCont, 41), EN.Numeros.TiposNumerosValEx.Nenhum)
                wPercMkpPromo = EN.Numeros.ValEx(GridColumns.TextMatrix(wCont, 45), EN.Numeros.TiposNumerosValEx.Nenhum)

                wPercSubst = EN.Numeros.ValEx(GridColumns.TextMatrix(wCont, 38), EN.Numeros.TiposNumerosValEx.Nenhum)

                Dim wCasas As Integer = ReportHelper.GetQuantityWidth(True)

                wPercQuant = Math.Round(EN.Numeros.CalculaPercentual(EN.Numeros.ValEx(GridColumns.TextMatrix(wCont, 8), EN.Numeros.TiposNumerosValEx.Nenhum), EN.Numeros.ValEx(GridColumns.TextMatrix(wCont, 11), EN.Numeros.TiposNumerosValEx.Nenhum), True, False), wCasas)

                wQuant = Math.Round(EN.Numeros.ValEx(EN.Numeros.ValEx(GridColumns.TextMatrix(wCont, 7), EN.Numeros.TiposNumerosValEx.Nenhum) * wPercQuant), 2)

                wPrecoCalc = wQuant

                wDescUnitario = 0.0

                If wMarkup > 0.0 Then
                    wPrecoCalc = Math.Round(EN.Numeros.CalculaPercentual(wPrecoCalc, wMarkup, True, False), 2)
                ElseIf wVlUnitario > 0.0 Then
                    wDescUnitario = Math.Round(AccountingRules.CalculatePercentage(wPrecoCalc, wVlUnitario, wReferente), 2)

                    wTotalIcms -= wDescUnitario
                    wPrecoCalc -= wDescUnitario
                    If wPrecoCalc < 0.0 Then wPrecoCalc = 0.0
                End If

                If GridColumns.CellChecked(wCont, 33) = True Then
                    wAliqIcms = 0.0
                    wTotalPerc = 0.0

                    wCalcItem = Math.Round(EN.Numeros.ValEx(GridColumns.TextMatrix(wCont, 7), EN.Numeros.TiposNumerosValEx.Nenhum) * EN.Numeros.ValEx(GridColumns.TextMatrix(wCont, 34), EN.Numeros.TiposNumerosValEx.Nenhum), 2)
                Else
                    wAliqIcms = ApplyRule(GridColumns.TextMatrix(wCont, 2), wPercRef)
                    wTotalPerc = EN.Numeros.CalculaPercentual(wPrecoCalc, wAliqIcms, False, False)

                    wCalcItem = Math.Round(EN.Numeros.CalculaPercentual(wTotalPerc, EN.Numeros.ValEx(GridColumns.TextMatrix(wCont, 34), EN.Numeros.TiposNumerosValEx.Nenhum), False, False), 2)
                End If

                wAplicaItemPromo = False

                If wNumero = StringResources.GetCachedString(1277117186) Then
                    wAplicaItemPromo = True
                ElseIf wNumero = StringResources.GetCachedString(1277117206) Then
                    wAplicaItemPromo = False
                Else
                    wTipoItem = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843665), StringResources.GetCachedString(1276685106), String.Concat(StringResources.GetCachedString(1276648071), wNumero, StringResources.GetCachedString(1276645316)), False))

                    If wTipoItem = 1.0 OrElse wTipoItem = 3.0 OrElse wTipoItem = 4.0 OrElse
                        wTipoItem = 5.0 OrElse wTipoItem = 6.0 Then
                        wAplicaItemPromo = True
                    Else
                        wAplicaItemPromo = False
                    End If
                End If

                If wDescRateadoIcms = True Then
                    If wAplicaItemPromo = True Then
                        wTotalPromo += wQuant
                        wTotalServicos += wPrecoCalc
                    Else
                        wTotalDescontos += wQuant
                        wTotalOutros += wPrecoCalc
                    End If

                ElseIf wEhCalculoST = True Then
                    wTotalGeral += wPrecoCalc
                End If

                If wAplicaItemPromo = True Then
                    wTemCredito = Not (Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277124750), StringResources.GetCachedString(1276685106), String.Concat(StringResources.GetCachedString(1276648071), wNumero, StringResources.GetCachedString(1276645316)), False)) = 1.0)
                Else
                    wTemCredito = False
                End If

                If wTtCFOP = True Then
                    If wAplicaItemPromo = True Then
                        If wTemCredito AndAlso FiscalItemRules.HasPendingAdjustment() Then
                            wTotalAdicional += EN.Numeros.ValEx(ReportHelper.FormatTwoDecimals(CStr(EN.Numeros.CalculaPercentual(wPrecoCalc, EN.Numeros.ValEx(VisualTextBox24.Text, EN.Numeros.TiposNumerosValEx.Nenhum), False, False)), String.Empty), EN.Numeros.TiposNumerosValEx.Nenhum)
                        End If
                    End If
                End If

                If wCalculaMarkup AndAlso _calcScope.MarkupBeforeTax Then
                    Dim wExtras As Decimal = 0D

                    If wNotaAditional = True Then
                        wExtras = CDec(EN.Numeros.ValEx(ExtraChargeBox.Text, EN.Numeros.TiposNumerosValEx.Nenhum) + EN.Numeros.ValEx(VisualTextBox13.Text, EN.Numeros.TiposNumerosValEx.Nenhum) + EN.Numeros.ValEx(VisualTextBox12.Text, EN.Numeros.TiposNumerosValEx.Nenhum))
                        wNotaAditional = False
                    End If

                    If wMkpItem <= 0.0 Then wMkpItem = wMkpPadrao

                    wVlTotalUnitario = wPrecoCalc + CDbl(wExtras)
                    wDescPatrimonial = CDbl(ReportHelper.FormatTwoDecimals(CStr(EN.Numeros.CalculaPercentual(wVlTotalUnitario, wMkpItem, False, False)), String.Empty))

                    If wPercMkpPromo <= 0.0 Then wPercMkpPromo = wMkpPromoPadrao

                    wVlTotalPromo = wPrecoCalc + CDbl(wExtras)
                    wDescPatrimonialPromo = CDbl(ReportHelper.FormatTwoDecimals(CStr(EN.Numeros.CalculaPercentual(wVlTotalPromo, wPercMkpPromo, False, False)), String.Empty))
                End If

                If wEhCalculoST OrElse wDescRateadoIcms Then

                    wTotalItens += wCalcItem

                    If wAplicaItemPromo = True Then
                        If EN.Numeros.ValEx(GridColumns.TextMatrix(wCont, 22), EN.Numeros.TiposNumerosValEx.Nenhum) <> 0.0 Then
                            wPercBase = ResolveValue(wNumero, GridColumns.TextMatrix(wCont, 14), wTtPercCfop, False)

                            wBaseCalc = EN.Numeros.CalculaPercentual(wPrecoCalc + If(wPermiteDescPatronalSubst, wCalcItem, 0.0) + If(wIncluiPromocao, wPreco, 0.0), wPercBase, False, False)

                            If _calcScope.MarkupBeforeTax Then
                                wBaseCalc = wBaseCalc + wDescPatrimonialPromo + wDescPatrimonial
                            End If

                            wAux = Math.Round(EN.Numeros.CalculaPercentual(wBaseCalc, EN.Numeros.ValEx(GridColumns.TextMatrix(wCont, 22), EN.Numeros.TiposNumerosValEx.Nenhum), False, False), 2)

                            If wPercBase > 0.0 AndAlso wPercBase < 100.0 Then
                                wBaseCalc = Math.Round(wBaseCalc, 2)
                            End If

                            If Val(GridColumns.TextMatrix(wCont, 20)) = 51.0 Then
                                wPerReducao = CDec(EN.Numeros.ValEx(GridColumns.TextMatrix(wCont, 30), EN.Numeros.TiposNumerosValEx.Nenhum))
                                If wPerReducao <= 0D OrElse wPerReducao > 100D Then wPerReducao = 100D

                                wValorReducao = CDec(wAux * CDbl(wPerReducao) / 100.0)
                                wValorReducao = Math.Round(wValorReducao, 2)

                                wAux = Math.Round(wAux - CDbl(wValorReducao), 2)

                                wTotalReducao += wAux
                                wTotalBase += wBaseCalc
                            Else
                                wTotalReducao += wAux
                                wTotalBase += wBaseCalc
                            End If

                            wBaseIcms = wBaseCalc
                            wVlIcms = wAux

                            wBaseCalc += If(wPermiteDescPatronalSubst, 0.0, wCalcItem)

                            If wItemAditional = True Then
                                wBaseCalc = wBaseCalc +
                                    EN.Numeros.ValEx(ExtraChargeBox.Text, EN.Numeros.TiposNumerosValEx.Nenhum) +
                                    EN.Numeros.ValEx(VisualTextBox13.Text, EN.Numeros.TiposNumerosValEx.Nenhum) +
                                    EN.Numeros.ValEx(VisualTextBox12.Text, EN.Numeros.TiposNumerosValEx.Nenhum)
                                wItemAditional = False
                            End If

                            If GridColumns.CellChecked(wCont, 24) = True Then
                                If wNfComGrade = True AndAlso wNfSeparada = False Then
                                    If wNfSoProdutos = True Then
                                        wBaseCalc += wPrecoCalc
                                        wAux = EN.Numeros.CalculaPercentual(wBaseCalc, EN.Numeros.ValEx(GridColumns.TextMatrix(wCont, 22), EN.Numeros.TiposNumerosValEx.Nenhum), False, False)
                                    End If
                                End If

                                wPercReferenteCalc = EN.Numeros.ValEx(GridColumns.TextMatrix(wCont, 25), EN.Numeros.TiposNumerosValEx.Nenhum)

                                wPercMkpPromoCalc = EN.Numeros.ValEx(GridColumns.TextMatrix(wCont, 26), EN.Numeros.TiposNumerosValEx.Nenhum)
                                wPercCfop = EN.Numeros.ValEx(GridColumns.TextMatrix(wCont, 27), EN.Numeros.TiposNumerosValEx.Nenhum)

                                If wAplicaDescAdic = True Then
                                    If wDescAdicSobreCamposExtraTrib = True Then
                                        wVlCalc = wBaseCalc * (wPercReferenteCalc / 100.0)

                                        wDescPromocional = Math.Round(wVlCalc * (wPercCfop / 100.0) * (wVlDescAdic / 100.0), 2)

                                        wVlCalc = Math.Round((wDescPromocional + wAux) / (wPercMkpPromoCalc / 100.0), 2)
                                    Else
                                        wVlCalc = wBaseCalc * (wPercReferenteCalc / 100.0)

                                        wDescPromocional = Math.Round(wVlCalc * (wVlDescAdic / 100.0), 2)

                                        wVlCalc = Math.Round((wDescPromocional + wAux) / (wPercMkpPromoCalc / 100.0), 2)
                                    End If

                                ElseIf CheckBoxActive.Checked = True Then
                                    wVlCalc = wBaseCalc * (wPercReferenteCalc / 100.0) * (wPercCfop / 100.0)

                                    wDescPromocional = Math.Round(wVlCalc * (wPercMkpPromoCalc / 100.0), 2)

                                Else
                                    wVlCalc = Math.Round((wBaseCalc * (wPercCfop / 100.0) + wBaseCalc) * (wPercReferenteCalc / 100.0), 2)

                                    If wVlCalc <= 0.0 Then
                                        wDescPromocional = 0.0
                                    Else
                                        wDescPromocional = Math.Round(wVlCalc * (wPercMkpPromoCalc / 100.0) - wAux, 2)
                                    End If

                                End If

                                wVlDifal = wVlCalc
                                wAproveitamento = wDescPromocional

                                If wAproveitamento <= 0.0 Then
                                    wVlDifal = 0.0
                                End If

                                wVlCalc = 0.0
                                wDescPromocional = 0.0
                            End If

                            If _totals.SurchargeRate > 0.0 AndAlso GridColumns.CellChecked(wCont, 50) Then
                                If GridColumns.CellChecked(wCont, 24) = True Then
                                    _totals.SurchargeOnCredit += Math.Round(EN.Numeros.CalculaPercentual(wVlDifal, _totals.SurchargeRate, False, False), 2)
                                Else
                                    _totals.SurchargeOnBase += Math.Round(EN.Numeros.CalculaPercentual(wBaseIcms, _totals.SurchargeRate, False, False), 2)
                                End If
                            End If
                        End If
                    Else
                        If wPercSubst <= 0.0 Then
                            wPercSubst = wPerSubstituicao
                        End If

                        If wUsaDescontoSub OrElse wNfComGrade = False OrElse wNfSeparada Then
                            If wPercSubst > 0.0 AndAlso GridColumns.CellChecked(wCont, 36) = False Then
                                wBaseSubst = wPrecoCalc
                                wVlSubst = EN.Numeros.CalculaPercentual(wBaseSubst, wPercSubst, False, False)
                                wTotalSubst += wVlSubst
                            End If
                        End If
                    End If
                End If

                If wCalculaMarkup AndAlso _calcScope.MarkupBeforeTax = False Then
                    Dim wExtras As Decimal = 0D

                    If wNotaAditional = True Then
                        wExtras = CDec(EN.Numeros.ValEx(ExtraChargeBox.Text, EN.Numeros.TiposNumerosValEx.Nenhum) + EN.Numeros.ValEx(VisualTextBox13.Text, EN.Numeros.TiposNumerosValEx.Nenhum) + EN.Numeros.ValEx(VisualTextBox12.Text, EN.Numeros.TiposNumerosValEx.Nenhum))
                        wNotaAditional = False
                    End If

                    If wMkpItem <= 0.0 Then wMkpItem = wMkpPadrao

                    wVlTotalUnitario = wPrecoCalc + CDbl(wExtras)
                    If wIcmsProdutoSobreDesconto Then
                        wVlTotalUnitario -= wVlIcms
                    End If
                    wDescPatrimonial = CDbl(ReportHelper.FormatTwoDecimals(CStr(EN.Numeros.CalculaPercentual(wVlTotalUnitario, wMkpItem, False, False)), String.Empty))

                    If wPercMkpPromo <= 0.0 Then wPercMkpPromo = wMkpPromoPadrao

                    wVlTotalPromo = wPrecoCalc + CDbl(wExtras)
                    If wIcmsProdutoSobreDesconto Then
                        wVlTotalPromo -= wVlIcms
                    End If
                    wDescPatrimonialPromo = CDbl(ReportHelper.FormatTwoDecimals(CStr(EN.Numeros.CalculaPercentual(wVlTotalPromo, wPercMkpPromo, False, False)), String.Empty))
                End If

                _isDirty = True

                GridColumns.SetValue(wCont, 9, wPercQuant)

                _isDirty = False

                GridColumns.SetValue(wCont, 10, wQuant)
                GridColumns.SetValue(wCont, 32, wTotalPerc)
                GridColumns.SetValue(wCont, 35, wCalcItem)
                GridColumns.SetValue(wCont, 37, wBaseSubst)
                GridColumns.SetValue(wCont, 38, wPercSubst)
                GridColumns.SetValue(wCont, 39, wVlSubst)
                GridColumns.SetValue(wCont, 40, wVlTotalUnitario)
                GridColumns.SetValue(wCont, 41, wMkpItem)
                GridColumns.SetValue(wCont, 42, wDescPatrimonial)
                GridColumns.SetValue(wCont, 44, wVlTotalPromo)
                GridColumns.SetValue(wCont, 45, wPercMkpPromo)
                GridColumns.SetValue(wCont, 46, wDescPatrimonialPromo)
                GridColumns.SetValue(wCont, 21, wBaseIcms)
                GridColumns.SetValue(wCont, 23, wVlIcms)
                GridColumns.SetValue(wCont, 28, wVlDifal)
                GridColumns.SetValue(wCont, 29, wAproveitamento)
                GridColumns.SetValue(wCont, 49, wDescUnitario)

                wCst = Val(GridColumns.TextMatrix(wCont, 20))

                If wCst = 500.0 OrElse wCst = 60.0 Then
                    wTtDebBase += EN.Numeros.ValEx(GridColumns.TextMatrix(wCont, 28), EN.Numeros.TiposNumerosValEx.Nenhum)
                    wTtCredBase += EN.Numeros.ValEx(GridColumns.TextMatrix(wCont, 29), EN.Numeros.TiposNumerosValEx.Nenhum)
                End If

                wTotalSt += EN.Numeros.ValEx(GridColumns.TextMatrix(wCont, 28), EN.Numeros.TiposNumerosValEx.Nenhum)
                wTotalDifal += EN.Numeros.ValEx(GridColumns.TextMatrix(wCont, 29), EN.Numeros.TiposNumerosValEx.Nenhum)
            End If
        Next

        If wAplicaPromocao = True AndAlso wListaPromocional IsNot Nothing AndAlso wListaPromocional.Count > 0 Then

            Dim wSomaPromo As Decimal = wListaPromocional.Select(Function(sm) sm.TaxRate).Sum()

            wDiferenca = wQuantProduto - wSomaPromo

            If wDiferenca <> 0D Then
                For wIndice = 0 To wListaPromocional.Count - 1
                    wItemCalc = wListaPromocional(wIndice)

                    If (wDiferenca > 0D AndAlso wItemCalc.TaxRate > 0D) OrElse (wDiferenca < 0D AndAlso wItemCalc.TaxRate > -wDiferenca) Then
                        wItemCalc.TaxRate += wDiferenca
                        GridColumns.TextMatrix(wIndice, 54) = CStr(wItemCalc.TaxRate)
                        Exit For
                    End If
                Next

            End If

        End If

        If _totals.SurchargeOnBase <= 0.0 AndAlso _totals.SurchargeOnCredit <= 0.0 Then
            _totals.SurchargeRate = 0.0
        End If

        If wTotalIcms > 0.0 AndAlso GridColumns.Rows > 0 Then
            GridColumns.SetValue(0, 49, EN.Numeros.ValEx(GridColumns.TextMatrix(0, 49), EN.Numeros.TiposNumerosValEx.Nenhum) + wTotalIcms)
            wTotalIcms = 0.0
        End If

        If wDescEhRateado = True Then
            GridColumns.AutoRedraw = True
        End If

        wTotalPromo = Math.Round(wTotalPromo, 2)
        wTotalServicos = Math.Round(wTotalServicos, 2)
        wTotalDescontos = Math.Round(wTotalDescontos, 2)
        wTotalOutros = Math.Round(wTotalOutros, 2)

        DescriptionBox.Text = ReportHelper.FormatTwoDecimals(CStr(ComputeSecondaryPercent(wMkpPadrao, _totals.MarkupBase, _totals.MarkupPercent)), String.Empty)
        CodeFilterBox.Text = ReportHelper.FormatTwoDecimals(CStr(ComputeTertiaryPercent(wMkpPromoPadrao, _totals.PromoMarkupBase, _totals.PromoMarkupPercent)), String.Empty)

        _totals.RevenuePercent = ComputeRevenuePercent(_totals.RevenueAmount, _totals.RevenueCost, _totals.RevenueMargin)
        _totals.ResultPercent = CalculatePercentage(_totals.ResultAmount, _totals.ResultBase, _totals.ResultValue)

        wTotalGeral += wTotalItens + wTotalServicos + wTotalOutros + (wTotalDifal - wTtCredBase) + EN.Numeros.ValEx(ExtraChargeBox.Text, EN.Numeros.TiposNumerosValEx.Nenhum) + EN.Numeros.ValEx(VisualTextBox13.Text, EN.Numeros.TiposNumerosValEx.Nenhum) + EN.Numeros.ValEx(VisualTextBox12.Text, EN.Numeros.TiposNumerosValEx.Nenhum) + _totals.SurchargeOnCredit

        If wUsaDescontoSub = True Then
            wTotalGeral -= wTotalSubst
        End If

        DistributeAmounts(wTotalGeral)

        VisualTextBox20.Text = ReportHelper.FormatTwoDecimals(CStr(wTotalGeral), String.Empty)

        VisualTextBox15.Text = ReportHelper.FormatTwoDecimals(CStr(wTotalItens), String.Empty)
        VisualTextBox22.Text = ReportHelper.FormatTwoDecimals(CStr(wTotalPromo), String.Empty)
        VisualTextBox16.Text = ReportHelper.FormatTwoDecimals(CStr(wTotalBase), String.Empty)
        VisualTextBox17.Text = ReportHelper.FormatTwoDecimals(CStr(wTotalReducao), String.Empty)
        VisualTextBox18.Text = ReportHelper.FormatTwoDecimals(CStr(wTotalSt), String.Empty)
        VisualTextBox19.Text = ReportHelper.FormatTwoDecimals(CStr(wTotalDifal), String.Empty)
        OtherDiscountsBox.Text = ReportHelper.FormatTwoDecimals(CStr(wTotalDescontos), String.Empty)
        VisualTextBox10.Text = ReportHelper.FormatTwoDecimals(CStr(wTotalSubst), String.Empty)

        If FiscalItemRules.HasPendingAdjustment() = True Then
            VisualTextBox23.Text = ReportHelper.FormatTwoDecimals(CStr(wTotalAdicional), String.Empty)
        Else
            VisualTextBox23.Text = ReportHelper.FormatTwoDecimals(StringResources.GetCachedString(1276648305), String.Empty)
        End If

        _recalcEnabled = True

        If am = True Then
            RecalcRowValues(-1)
        End If

        RecalculateRows(-1, True)

        _allowEditBackingField = False
    End Sub

End Class
