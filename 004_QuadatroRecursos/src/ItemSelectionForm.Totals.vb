' Recomputes the form's money totals from the item grid, the header inputs and table lookups, then
' spreads the resulting total across the installment grid. RecalculateTotals walks every grid row:
' a row whose column 1 is 1 switches the currency or product context for the item rows under it,
' and a row whose column 1 is 0 gets its per-row amounts computed and written back into several
' grid columns while running totals are kept. When the exact-match box is checked and the premium
' is positive, a second pass adds a share of that premium to each item row. The totals are then
' formatted into the summary text boxes, and DistributeAmounts splits the total chosen by the
' status combo into installments. Two flags coordinate this: _isCalculating blocks re-entry into
' RecalculateTotals, and _isLoading must be True for DistributeAmounts to do anything.
Imports NORRARA.Numeros

Partial Public NotInheritable Class ItemSelectionForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Re-entry guard for RecalculateTotals: set while a calculation runs, so grid and text box
    ''' writes that raise change events cannot start a nested recalculation. The Finally block
    ''' always clears it.
    ''' </summary>
    Private _isCalculating As Boolean

    ''' <summary>
    ''' Public entry point, called by the change handlers below. It does nothing while IsDirty is
    ''' True or while a calculation is already running.
    ''' </summary>
    Public Sub RecalculateTotals()
        If IsDirty = False AndAlso _isCalculating = False Then
            _isCalculating = True
            Try
            ' Loads the base record values from session fields. Value02 and Value07 may be
            ' replaced later by per-currency table values when that currency's switch is set.
            RecordData.Value02 = ValEx(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276990091)))
            RecordData.Value07 = ValEx(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276990108)))

            RecordData.Value12 = ValEx(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276989993)))
            RecordData.Value14 = ValEx(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276989973)))
            RecordData.Value16 = ValEx(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276989955)))
            RecordData.Value18 = ValEx(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276990067)))

            RecordData.Value05 = ValEx(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276990196)))
            RecordData.Value10 = ValEx(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276990157)))

            ' Short path: when the form is not in the loading state, or the open-only box is
            ' unchecked, only the installment split is redone. The guard is cleared first so the
            ' split can run, but DistributeAmounts still does nothing unless _isLoading is True.
            If _isLoading = False Or GetOnlyOpenCheckBox().Checked = False Then
                _isCalculating = False
                Call DistributeAmounts(-1)
                Return
            End If
            ' The premium comes from the delayed filter input, rounded to two decimals. A positive
            ' premium marks a quotation, and the budget premium mode also needs the exact-match
            ' box checked.
            Dim iPremio As Double = ValEx(ReportHelper.FormatTwoDecimals(GetDelayedFilterInput().Text, ""))
            Dim lCotacaoPremio As Boolean = (iPremio > 0)
            Dim bPremioOrcamento As Boolean = (GetExactMatchCheckBox().Checked And lCotacaoPremio)
            Dim bPrimeiroRegistro As Boolean = True
            Dim lImpostoEstrangeiro As Boolean = GetActiveCheckBox2().Checked
            Dim bRescindirGuardarImpostoEstrangeiro As Boolean = GetInactiveCheckBox().Checked
            Dim sMoeda As String = GetVisualTextBox03().Text
            ' The exchange code is parsed with Val and converted to Short. Non-numeric text gives
            ' 0, and values outside the Short range make CShort throw; the Finally block still
            ' clears the guard.
            Dim iCambio As Short = CShort(Val(GetVisualTextBox02().Text))
            Dim bImpostoBrasil, bImpostoPais, bImpostoEstran As Boolean
            Dim userApolice As Boolean
            Dim bRedesenhar As Boolean
            Dim bProduto As Boolean
            Dim i As Integer
            Dim sProduto As String
            Dim iValorComissao As Double
            Dim iPercComissao As Double
            Dim nImpostoBrasil As Double
            Dim iRoyalty As Double
            Dim iTotalImposto As Double
            Dim iTotalImpostoGera As Double
            Dim iLiquidoGer As Double
            Dim iPremioSubsidio As Double
            Dim iLiquidoCambio As Double
            Dim iRoyaltySubsidio As Double
            Dim iTotalImpostoluxo As Double
            Dim iTotalCorretagem As Double
            Dim iTaxaBRBPorfora As Double
            Dim iTotalCorretagemSemRateio As Double
            Dim iTotalAgenciamentoAluno As Double
            Dim iValorSubtrai As Double
            Dim iTotalImpostoAluno As Double
            Dim iCorretagemIdaGeradaSemRateio As Double
            Dim iAgenciamentoIdaGeradoSemRateio As Double
            Dim iLiquidoLocal As Double
            Dim nImpostoEstrangeiro As Double
            Dim nImpostoPais As Double
            Dim iImpostoSemRateioIdaBrbEst As Double
            Dim iTotalMoedaSemRateioIda As Double
            Dim iValDescMoeda As Double
            Dim nBaseImpostoEstrangeiro As Double
            Dim nValMoedaLocal As Double
            Dim iTotalMoeda As Double
            Dim nTipoProduto As Double
            Dim iBaseCalImpostoPais As Double
            Dim nCustoImposto As Double
            Dim nValorImposto As Double
            Dim nPercDescMoeda As Double
            Dim iValDesc As Double
            Dim btemrounty As Double
            Dim iImpostoEstrangeiro As Double
            Dim iImpostoEstrangeiroMoeda As Double
            Dim iTaxaBrbPais As Double
            Dim nPercRateio As Double
            Dim nPercComisGrupo As Double
            Dim iTaxaBRB As Double
            Dim iPercCorretagemBRB As Double
            Dim nRateioBRBCalculado As Double
            Dim nRateioBRB As Double
            Dim iTotalImpostobrasileiro As Double
            Dim iImpostoluxo As Double

            ' Each lookup filters on the header currency and exchange code. Single quotes in the
            ' currency text are doubled before it is concatenated into the filter expression, and
            ' the same pattern repeats in the lookups that follow.
            bImpostoBrasil = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276979161), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & Replace(sMoeda, "'", "''") & StringResources.GetCachedString(1277086302) & CStr(iCambio), False)) = 1
            bImpostoPais = (Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276979161), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & Replace(sMoeda, "'", "''") & StringResources.GetCachedString(1277086302) & CStr(iCambio), False)) = 2)
            bImpostoEstran = (Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086588), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & Replace(sMoeda, "'", "''") & StringResources.GetCachedString(1277086302) & CStr(iCambio), False)) = 1)

            ' When this currency's switch reads 1, the two base values loaded from the session are
            ' replaced with the currency table's own values.
            If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086642), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & Replace(sMoeda, "'", "''") & StringResources.GetCachedString(1277086302) & CStr(iCambio), False)) = 1 Then
                RecordData.Value02 = ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086606), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & Replace(sMoeda, "'", "''") & StringResources.GetCachedString(1277086302) & CStr(iCambio), False))
                RecordData.Value07 = ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086612), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & Replace(sMoeda, "'", "''") & StringResources.GetCachedString(1277086302) & CStr(iCambio), False))
            End If

            iValorComissao = ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276979173), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & Replace(sMoeda, "'", "''") & StringResources.GetCachedString(1277086302) & CStr(iCambio), False))
            iPercComissao = ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276979099), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & Replace(sMoeda, "'", "''") & StringResources.GetCachedString(1277086302) & CStr(iCambio), False))

            ' The policy flag for the header currency, used for the per-row columns 35 to 38. Each
            ' header row in the grid replaces it.
            userApolice = AccountingRules.ResolveFlagValue(sMoeda, iCambio, True)
            ' _isLoading stays False until the results are written, so any DistributeAmounts call
            ' made in between does nothing. It is set back to True just before the final
            ' distribution.
            _isLoading = False
            nImpostoBrasil = ValEx(ReportHelper.FormatTwoDecimals(GetFilterInput().Text, ""))

            iRoyalty = 0
            iTotalImposto = 0
            iTotalImpostoGera = 0
            iLiquidoGer = 0
            iPremioSubsidio = 0
            iLiquidoCambio = 0
            iRoyaltySubsidio = 0
            iTotalImpostoluxo = 0
            iTotalCorretagem = 0
            ' The external rate applied at the per-row agency calculation; zero turns that branch
            ' off.
            iTaxaBRBPorfora = ValEx(GetValueInput().Text)
            ' Redraw is switched off during the bulk cell writes and restored afterwards, but only
            ' if it was on to begin with.
            bRedesenhar = GetGrid01().AutoRedraw
            GetGrid01().AutoRedraw = False
            For i = 0 To GetGrid01().Rows - 1
                sProduto = GetGrid01().TextMatrix(i, 2)

                ' A header row (column 1 = 1) resets the context for the item rows below it. Its
                ' column 2 becomes the currency and the exchange code becomes 0. Brazil and
                ' country tax are replaced outright, while the foreign flag is OR-ed, so once any
                ' header sets it, it stays set.
                If Val(GetGrid01().TextMatrix(i, 1)) = 1 Then
                    sMoeda = sProduto
                    iCambio = 0
                    bImpostoBrasil = (Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276979161), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & Replace(sProduto, "'", "''") & StringResources.GetCachedString(1276979104), False)) = 1)
                    bImpostoPais = (Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276979161), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & Replace(sProduto, "'", "''") & StringResources.GetCachedString(1276979104), False)) = 2)
                    bImpostoEstran = bImpostoEstran Or (Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086588), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & Replace(sProduto, "'", "''") & StringResources.GetCachedString(1276979104), False)) = 1)
                    userApolice = AccountingRules.ResolveFlagValue(sProduto, 0, True)
                    iValorComissao = ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276979173), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & Replace(sProduto, "'", "''") & StringResources.GetCachedString(1276979104), False))
                    iPercComissao = ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276979099), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & Replace(sProduto, "'", "''") & StringResources.GetCachedString(1276979104), False))
                ElseIf Val(GetGrid01().TextMatrix(i, 1)) = 0 Then

                    ' Per-row values are zeroed first, so a row that skips a branch writes zeros
                    ' into its output columns instead of carrying over the previous row's numbers.
                    iTotalCorretagemSemRateio = 0
                    iTotalAgenciamentoAluno = 0
                    iValorSubtrai = 0
                    iTotalImpostoAluno = 0
                    iCorretagemIdaGeradaSemRateio = 0
                    iAgenciamentoIdaGeradoSemRateio = 0
                    iLiquidoLocal = 0
                    nImpostoEstrangeiro = 0
                    nImpostoPais = 0
                    iImpostoSemRateioIdaBrbEst = 0
                    iTotalMoedaSemRateioIda = 0
                    iValDescMoeda = 0
                    nBaseImpostoEstrangeiro = 0

                    ' The row's discounted amount is column 7 times ComputePercent for the row,
                    ' rounded to two decimals. It is then reduced by the Brazil tax rate only when
                    ' that rate is positive.
                    iValDescMoeda = ValEx(ReportHelper.FormatTwoDecimals(CStr(ValEx(GetGrid01().TextMatrix(i, 7)) * ComputePercent(i)), ""))
                    If nImpostoBrasil > 0 Then
                        nValMoedaLocal = ValEx(ReportHelper.FormatTwoDecimals(CStr(NORRARA.Numeros.CalculaPercentual(iValDescMoeda, nImpostoBrasil, True, False)), ""))
                    Else
                        nValMoedaLocal = iValDescMoeda
                    End If
                    iTotalMoeda = ConvertValue(GetGrid01().TextMatrix(i, 2), iPercComissao)
                    iTotalMoedaSemRateioIda = NORRARA.Numeros.CalculaPercentual(nValMoedaLocal, iTotalMoeda, False, False)
                    ' A checked column 29 drops the currency amount. The foreign tax base then
                    ' becomes column 7 times column 30, rounded; for example 100 × 0.05 gives
                    ' 5.00.
                    If GetGrid01().CellChecked(i, 29) = True Then
                        iTotalMoeda = 0
                        iTotalMoedaSemRateioIda = 0
                        nBaseImpostoEstrangeiro = System.Math.Round(ValEx(GetGrid01().TextMatrix(i, 7)) * ValEx(GetGrid01().TextMatrix(i, 30)), 2)
                    Else
                        iTotalMoeda = ConvertValue(GetGrid01().TextMatrix(i, 2), iPercComissao)
                        iTotalMoedaSemRateioIda = NORRARA.Numeros.CalculaPercentual(nValMoedaLocal, iTotalMoeda, False, False)
                        nBaseImpostoEstrangeiro = System.Math.Round(NORRARA.Numeros.CalculaPercentual(iTotalMoedaSemRateioIda, ValEx(GetGrid01().TextMatrix(i, 30)), False, False), 2)
                    End If


                    ' Product classification: one cached code is always a product and another
                    ' never is. Any other code is looked up in the product table, and types 1, 3,
                    ' 4, 5 and 6 count as products.
                    bProduto = False
                    If sProduto = StringResources.GetCachedString(1277117186) Then
                        bProduto = True
                    ElseIf sProduto = StringResources.GetCachedString(1277117206) Then
                        bProduto = False
                    Else
                        nTipoProduto = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843665), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Replace(sProduto, "'", "''") & StringResources.GetCachedString(1276645316), False))
                        If nTipoProduto = 1 Or nTipoProduto = 3 Or nTipoProduto = 4 Or nTipoProduto = 5 Or nTipoProduto = 6 Then
                            bProduto = True
                        Else
                            bProduto = False
                        End If
                    End If
                    ' The discounted amount goes into one bucket. Under country tax, products feed
                    ' the generated total and non-products feed the luxury total; under Brazil tax
                    ' alone, it feeds the royalty total.
                    If bImpostoPais = True Then
                        If bProduto = True Then
                            iTotalImpostoGera = iTotalImpostoGera + iValDescMoeda
                        Else
                            iTotalImpostoluxo = iTotalImpostoluxo + iValDescMoeda
                        End If
                    ElseIf bImpostoBrasil = True Then
                        iRoyalty = iRoyalty + iValDescMoeda
                    End If

                    ' With the policy flag set, columns 35 to 38 get the local amount twice, and
                    ' each copy is paired with its percentage of Value02 or Value07 rounded to two
                    ' decimals.
                    If userApolice = True Then
                        iValorSubtrai = nValMoedaLocal
                        iTotalImpostoAluno = CDbl(ReportHelper.FormatTwoDecimals(CStr(NORRARA.Numeros.CalculaPercentual(iValorSubtrai, RecordData.Value02, False, False)), ""))
                        iCorretagemIdaGeradaSemRateio = nValMoedaLocal
                        iAgenciamentoIdaGeradoSemRateio = CDbl(ReportHelper.FormatTwoDecimals(CStr(NORRARA.Numeros.CalculaPercentual(iCorretagemIdaGeradaSemRateio, RecordData.Value07, False, False)), ""))
                    End If

                    ' Taxed rows add their foreign base to the tax total. Net and tax amounts are
                    ' computed only for products whose column 19 rate is nonzero.
                    If bImpostoBrasil = True Or bImpostoPais = True Then
                        iTotalImposto = iTotalImposto + nBaseImpostoEstrangeiro
                        If bProduto = True Then
                            If ValEx(GetGrid01().TextMatrix(i, 19)) <> 0 Then
                                iBaseCalImpostoPais = ComputeValueWithRate(sProduto, GetGrid01().TextMatrix(i, 11), iValorComissao)
                                ' The cost base adds the foreign tax base only when the inactive
                                ' check box is checked.
                                nCustoImposto = NORRARA.Numeros.CalculaPercentual(nValMoedaLocal + If(bRescindirGuardarImpostoEstrangeiro = True, nBaseImpostoEstrangeiro, 0), iBaseCalImpostoPais, False, False)
                                nValorImposto = NORRARA.Numeros.CalculaPercentual(nCustoImposto, ValEx(GetGrid01().TextMatrix(i, 19)), False, False)
                                iLiquidoCambio = iLiquidoCambio + nValorImposto
                                iLiquidoLocal = nCustoImposto
                                nImpostoEstrangeiro = nValorImposto
                                iLiquidoGer = iLiquidoGer + nCustoImposto
                                nCustoImposto = nCustoImposto + nBaseImpostoEstrangeiro
                                ' The three delayed inputs are added to the cost only once, on the
                                ' first row that reaches this point in the whole loop.
                                If bPrimeiroRegistro = True Then
                                    nCustoImposto = nCustoImposto + ValEx(GetDelayedCodeInput().Text) + ValEx(GetDelayedFilterInput().Text) + ValEx(GetDelayedSearchInput().Text)
                                    bPrimeiroRegistro = False
                                End If
                                ' A checked column 21 computes the country tax. With the active
                                ' foreign-tax box checked, the local amount is added to the cost
                                ' again and the tax value is recomputed on that larger cost.
                                If GetGrid01().CellChecked(i, 21) = True Then
                                    If lImpostoEstrangeiro = True Then
                                        nCustoImposto = nCustoImposto + nValMoedaLocal
                                        nValorImposto = NORRARA.Numeros.CalculaPercentual(nCustoImposto, ValEx(GetGrid01().TextMatrix(i, 19)), False, False)
                                    End If

                                    nPercDescMoeda = ValEx(GetGrid01().TextMatrix(i, 22))
                                    iValDesc = ValEx(GetGrid01().TextMatrix(i, 23))
                                    ' The active check box uses the rate looked up with the flag
                                    ' True and subtracts nothing. Otherwise a positive tag on cell
                                    ' 23 overrides the lookup, and the row's tax value is
                                    ' subtracted.
                                    If GetActiveCheckBox().Checked Then
                                        btemrounty = FiscalItemRules.ResolveLotQuantity(sProduto, Val(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276682126))) = 1, AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276647743)), True, NORRARA.Enderecos.ProcessaSiglaPais(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276647684))))
                                        iImpostoEstrangeiro = nCustoImposto * (nPercDescMoeda / 100)
                                        iImpostoEstrangeiroMoeda = System.Math.Round(iImpostoEstrangeiro * (btemrounty / 100), 2)
                                    Else
                                        If ValEx(GetGrid01().CellTag(i, 23)) > 0 Then
                                            btemrounty = ValEx(GetGrid01().CellTag(i, 23))
                                        Else
                                            btemrounty = FiscalItemRules.ResolveLotQuantity(sProduto, Val(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276682126))) = 1, AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276647743)), False, NORRARA.Enderecos.ProcessaSiglaPais(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276647684))))
                                        End If
                                        ' Cost is raised by column 23's percentage, then column
                                        ' 22's percentage is taken and rounded. For example, cost
                                        ' 200, column 23 = 10 and column 22 = 5 give (20 + 200) ×
                                        ' 0.05 = 11.00. A result of zero or less forces the
                                        ' currency part to 0.
                                        iImpostoEstrangeiro = System.Math.Round(((nCustoImposto * (iValDesc / 100)) + nCustoImposto) * (nPercDescMoeda / 100), 2)
                                        If iImpostoEstrangeiro <= 0 Then
                                            iImpostoEstrangeiroMoeda = 0
                                        Else
                                            iImpostoEstrangeiroMoeda = System.Math.Round(iImpostoEstrangeiro * (btemrounty / 100) - nValorImposto, 2)
                                        End If
                                    End If
                                    ' The results move into the per-row outputs for columns 25 and
                                    ' 26, and the working values are cleared for the next row.
                                    nImpostoPais = iImpostoEstrangeiro
                                    iImpostoSemRateioIdaBrbEst = iImpostoEstrangeiroMoeda
                                    iImpostoEstrangeiro = 0
                                    iImpostoEstrangeiroMoeda = 0
                                End If
                            End If
                        End If
                    ElseIf (bImpostoEstran Or Not lImpostoEstrangeiro) AndAlso iTaxaBRBPorfora <> 0 AndAlso GetGrid01().CellChecked(i, 32) = False Then
                        ' Untaxed rows, with the external rate set and column 32 unchecked, get an
                        ' agency amount on the local value. That amount also adds to the deduction
                        ' total.
                        iTotalAgenciamentoAluno = NORRARA.Numeros.CalculaPercentual(nValMoedaLocal, iTaxaBRBPorfora, False, False)
                        iTotalCorretagemSemRateio = nValMoedaLocal

                        iTotalCorretagem += iTotalAgenciamentoAluno
                    End If
                    ' Every item row gets all its output columns rewritten, including zeros, so no
                    ' earlier result survives a recalculation.
                    GetGrid01().SetValue(i, 9, iValDescMoeda)
                    GetGrid01().SetValue(i, 28, iTotalMoedaSemRateioIda)
                    GetGrid01().SetValue(i, 31, nBaseImpostoEstrangeiro)

                    GetGrid01().SetValue(i, 33, iTotalCorretagemSemRateio)
                    GetGrid01().SetValue(i, 34, iTotalAgenciamentoAluno)
                    GetGrid01().SetValue(i, 35, iValorSubtrai)
                    GetGrid01().SetValue(i, 36, iTotalImpostoAluno)
                    GetGrid01().SetValue(i, 37, iCorretagemIdaGeradaSemRateio)
                    GetGrid01().SetValue(i, 38, iAgenciamentoIdaGeradoSemRateio)
                    GetGrid01().SetValue(i, 18, iLiquidoLocal)
                    GetGrid01().SetValue(i, 20, nImpostoEstrangeiro)
                    GetGrid01().SetValue(i, 25, nImpostoPais)
                    GetGrid01().SetValue(i, 26, iImpostoSemRateioIdaBrbEst)
                    ' The subsidy sums are read back from columns 25 and 26 after the write, so
                    ' they add up exactly what the grid now holds.
                    iPremioSubsidio = iPremioSubsidio + ValEx(GetGrid01().TextMatrix(i, 25))
                    iRoyaltySubsidio = iRoyaltySubsidio + ValEx(GetGrid01().TextMatrix(i, 26))
                End If
            Next


            ' Header rows overwrote the currency and exchange code inside the loop, so both are
            ' read again from the text boxes before the header-level lookups below.
            sMoeda = GetVisualTextBox03().Text
            iCambio = CShort(Val(GetVisualTextBox02().Text))

            ' Header-currency rate for the fixed product code, used when the premium is added to
            ' the exchange net total.
            iTaxaBrbPais = ComputeItemValue(StringResources.GetCachedString(1277117186), sMoeda, iCambio, "")

            ' Second pass, only in budget premium mode: each item row gets a share of the premium
            ' based on its column 9 amount.
            If bPremioOrcamento = True Then
                For i = 0 To GetGrid01().Rows - 1

                    If Val(GetGrid01().TextMatrix(i, 1)) = 0 Then

                        sProduto = GetGrid01().TextMatrix(i, 2)
                        If bPremioOrcamento = True Then
                            ' The commission percentage comes from the currency table when
                            ' FindRowCode matches the row. Otherwise a fixed cached value is
                            ' converted with CDbl.
                            If FindRowCode(i, sMoeda, iCambio) Then
                                iPercComissao = ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276979099), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & Replace(sMoeda, "'", "''") & StringResources.GetCachedString(1277086302) & CStr(iCambio), False))
                            Else
                                iPercComissao = CDbl(StringResources.GetCachedString(1276964424))
                            End If

                            ' The row's share of the generated total, as a percentage. For
                            ' example, column 9 = 250 out of a total of 1000 gives 25; a zero
                            ' total gives 0.
                            nPercRateio = If(iTotalImpostoGera <> 0, 100 * ValEx(GetGrid01().TextMatrix(i, 9)) / iTotalImpostoGera, 0)
                            nPercComisGrupo = NORRARA.Numeros.CalculaPercentual(iPremio, nPercRateio, False, False)
                            iTaxaBRB = ValEx(NORRARA.Formatacao.Formata_Numeros(nPercComisGrupo, 2, False, ""))
                            iTotalMoeda = ConvertValue(GetGrid01().TextMatrix(i, 2), iPercComissao)
                            iTaxaBRB = NORRARA.Numeros.CalculaPercentual(iTaxaBRB, iTotalMoeda, False, False)
                            iPercCorretagemBRB = NORRARA.Numeros.CalculaPercentual(iTaxaBRB, ValEx(GetGrid01().TextMatrix(i, 30)), False, False)
                            nRateioBRBCalculado = ValEx(NORRARA.Formatacao.Formata_Numeros(iPercCorretagemBRB, 2, False, ""))

                            ' The running sum is checked, not this row's own value. Once it turns
                            ' positive, every later row has its increments added to columns 28 and
                            ' 31, even when its own value is zero.
                            nRateioBRB = nRateioBRB + nRateioBRBCalculado
                            If nRateioBRB > 0 Then
                                GetGrid01().SetValue(i, 28, ValEx(GetGrid01().TextMatrix(i, 28)) + iTaxaBRB)
                                GetGrid01().SetValue(i, 31, ValEx(GetGrid01().TextMatrix(i, 31)) + nRateioBRBCalculado)
                            End If
                        End If
                    End If
                Next
            End If

            ' A quotation premium is added to the net total and, through the header rate, to the
            ' exchange net total. The split amounts are added to the tax total only in budget
            ' mode.
            If lCotacaoPremio = True Then
                iLiquidoGer = iLiquidoGer + iPremio
                iLiquidoCambio = iLiquidoCambio + NORRARA.Numeros.CalculaPercentual(iPremio, iTaxaBrbPais, False, False)

                If bPremioOrcamento = True Then
                    iTotalImposto = iTotalImposto + nRateioBRB
                End If

            End If

            If bRedesenhar Then
                GetGrid01().AutoRedraw = True
            End If
            ' Totals are rounded to two decimals before the Brazil tax rate is applied to the
            ' generated and luxury totals.
            iTotalImpostoGera = System.Math.Round(iTotalImpostoGera, 2)
            iTotalImpostobrasileiro = System.Math.Round(NORRARA.Numeros.CalculaPercentual(iTotalImpostoGera, nImpostoBrasil, True, False), 2)
            iTotalImpostoluxo = System.Math.Round(iTotalImpostoluxo, 2)
            iImpostoluxo = System.Math.Round(NORRARA.Numeros.CalculaPercentual(iTotalImpostoluxo, nImpostoBrasil, True, False), 2)

            ' The two summary values are rebuilt from the record fields, and Value11 and Value15
            ' are reset to zero.
            RecordData.Value01 = ComputeTotals(RecordData.Value02, RecordData.Value05, RecordData.Value03)
            RecordData.Value06 = ComputeSecondaryTotals(RecordData.Value07, RecordData.Value10, RecordData.Value08)
            RecordData.Value11 = 0
            RecordData.Value15 = 0

            ' The royalty total is reduced by the Brazil tax rate only when a tax mode is active
            ' and the rate is positive. It then absorbs the tax totals, the subsidy sum and the
            ' three delayed inputs.
            If (bImpostoPais Or bImpostoBrasil) AndAlso nImpostoBrasil > 0 Then
                iRoyalty = NORRARA.Numeros.CalculaPercentual(iRoyalty, nImpostoBrasil, True, False)
            End If
            iRoyalty = iRoyalty + (iTotalImposto + iTotalImpostobrasileiro + iImpostoluxo) + iRoyaltySubsidio + ValEx(GetDelayedCodeInput().Text) + ValEx(GetDelayedFilterInput().Text) + ValEx(GetDelayedSearchInput().Text)
            ' When any header set the foreign flag, the deduction total is taken off the royalty
            ' total.
            If bImpostoEstran = True Then
                iRoyalty = iRoyalty - iTotalCorretagem
            End If

            ' The royalty total feeds the default option of DistributeAmounts, and the gross and
            ' notes totals feed options 1 to 3.
            GetExtraInputSix().Text = ReportHelper.FormatTwoDecimals(CStr(iRoyalty), "")

            GetExtraInputOne().Text = ReportHelper.FormatTwoDecimals(CStr(iTotalImposto), "")
            GetGrossTotalInput().Text = ReportHelper.FormatTwoDecimals(CStr(iTotalImpostoGera), "")
            GetExtraInputTwo().Text = ReportHelper.FormatTwoDecimals(CStr(iLiquidoGer), "")
            GetExtraInputThree().Text = ReportHelper.FormatTwoDecimals(CStr(iLiquidoCambio), "")
            GetExtraInputFour().Text = ReportHelper.FormatTwoDecimals(CStr(iPremioSubsidio), "")
            GetExtraInputFive().Text = ReportHelper.FormatTwoDecimals(CStr(iRoyaltySubsidio), "")
            iRoyaltySubsidio = CDbl(ReportHelper.FormatTwoDecimals(CStr(iRoyaltySubsidio), ""))
            GetNotesInput().Text = ReportHelper.FormatTwoDecimals(CStr(iTotalImpostoluxo), "")
            GetDeductionTotalInput().Text = ReportHelper.FormatTwoDecimals(CStr(iTotalCorretagem), "")
            ' _isLoading is set back to True so the DistributeAmounts call below actually runs.
            _isLoading = True

            Call DistributeAmounts(-1)
            _isCalculating = False
            Finally
                ' The guard is cleared even when a lookup, conversion or cell write throws, so
                ' later changes can recalculate again.
                _isCalculating = False
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Splits the total chosen by the status combo over the installment grid. Rows 0 to am keep
    ''' their column 3 amounts, and the remainder is spread over the rows after am; -1 recomputes
    ''' every row.
    ''' </summary>
    Private Sub DistributeAmounts(ByVal am As Short)
        ' Runs only when _isLoading is True. The flag is cleared during the work so grid writes
        ' cannot re-enter, then set back at the end on both paths.
        If _isLoading = True Then
            _isLoading = False
            Dim iTotal As Double
            Dim nOpcao As Double
            Dim pli As InstallmentPlan
            Dim sidx As Short
            Dim iSubTotal As Double = 0

            ' Sums column 3 of rows 0 to am. With am = -1 the loop exits at once, so the sum is 0.
            For i As Integer = 0 To GetResultGrid().Rows - 1
                If i > am Then Exit For
                iSubTotal = iSubTotal + ValEx(GetResultGrid().TextMatrix(i, 3))
            Next
            iTotal = 0
            nOpcao = Val(GetStatusCombo().Text)
            ' Status 5 and 4 use helper totals, 3 uses gross plus notes, 2 notes only, and 1 gross
            ' only. Any other value, including non-numeric text (Val gives 0), uses the royalty
            ' total.
            If nOpcao = 5 Then
                iTotal = GetAlternateTotal()
            ElseIf nOpcao = 4 Then
                iTotal = GetAdjustedTotal()
            ElseIf nOpcao = 3 Then
                iTotal = ValEx(GetGrossTotalInput().Text) + ValEx(GetNotesInput().Text)
            ElseIf nOpcao = 2 Then
                iTotal = ValEx(GetNotesInput().Text)
            ElseIf nOpcao = 1 Then
                iTotal = ValEx(GetGrossTotalInput().Text)
            Else
                iTotal = ValEx(GetExtraInputSix().Text)
            End If
            GetExtraTextSeven().Text = ReportHelper.FormatTwoDecimals(CStr(iTotal), "")
            ' When a record already exists for the code, the schedule is not rebuilt; the
            ' code-changed handler runs with _isLoading set instead.
            If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276698553), StringResources.GetCachedString(1276644309) & CStr(Val(GetRecordCodeInput().Text)), True, StringResources.GetCachedString(1276644844)) Then
                _isLoading = True

                Call OnCodeChanged(GetClearButton(), New System.EventArgs)
            Else
                ' The remainder after the fixed rows is split into (type combo - am - 1)
                ' installments from the date picker's date. For example, type 6 with am = 2 gives
                ' 3 installments, written to rows 3, 4 and 5.
                Dim iTotalPrestacao As Double = iTotal - iSubTotal
                pli = New InstallmentPlan
                pli.SetStartDate(GetDatePicker01().Value)
                pli.SetTotal(iTotalPrestacao)
                pli.BuildSchedule(CInt(Val(GetTypeCombo().Text) - am - 1), True, 0)
                sidx = 0
                For iLinha As Short = CShort(am + 1) To CShort(GetResultGrid().Rows - 1)
                    GetResultGrid().SetValue(iLinha, 3, pli.GetInstallment(sidx).GetAmount())
                    sidx = CShort(sidx + 1)
                Next
                pli = Nothing
            End If
            _isLoading = True
        End If
    End Sub

    ''' <summary>
    ''' Sums column 3 over every row of the installment grid; an empty grid gives 0.
    ''' </summary>
    Private Function SumAmounts() As Double
        Dim iSubTotal As Double
        iSubTotal = 0
        For i As Integer = 0 To GetResultGrid().Rows - 1
            iSubTotal = iSubTotal + ValEx(GetResultGrid().TextMatrix(i, 3))
        Next
        Return iSubTotal
    End Function

    ''' <summary>
    ''' Change handler; the guards inside RecalculateTotals decide whether any work happens.
    ''' </summary>
    Private Sub HandleValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Call RecalculateTotals()
    End Sub

    Private Sub HandleOptionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Call RecalculateTotals()
    End Sub

    ''' <summary>
    ''' Recalculates first, so the code-changed handler sees the updated totals and installments.
    ''' </summary>
    Private Sub RecalculateAndRaise()
        Call RecalculateTotals()
        Call OnCodeChanged(GetClearButton(), New System.EventArgs)
    End Sub

    Private Sub RecalculateAndNotify()
        Call RecalculateTotals()
        Call OnCodeChanged(GetClearButton(), New System.EventArgs)
    End Sub

    Private Sub OpenTextEditor(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim name As String = StringResources.GetCachedString(1276646083)
        Dim ctlCodigo As Object = GetVisualTextBox07()
        ' Whatever comes back in ctlCodigo after the dialog is stored back as the text box. It
        ' must still be a NORRARA TextBox for the cast below.
        FormStateHelpers.ShowLookupDialog(name, ctlCodigo, "", "", AddressSearchForm.FieldSlot.None, "")
        SetTextBox07(CType(ctlCodigo, NORRARA.Visual.TextBox))
    End Sub

    ''' <summary>
    ''' Looks up the record name for the numeric code in text box 07. Non-numeric text turns into
    ''' code 0 through Val.
    ''' </summary>
    Private Sub LoadRecordName(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GetTextBox06().Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276676040), StringResources.GetCachedString(1276644309) & CStr(Val(GetVisualTextBox07().Text)), False)
    End Sub

    ''' <summary>
    ''' Opens or activates the record editor. Only when that call reports success is the current
    ''' code copied into the editor's primary code box.
    ''' </summary>
    Public Sub OnLinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        Dim bRetorno As Boolean
        Dim name As String = StringResources.GetCachedString(1276646083)
        Dim msgRetorno As System.Windows.Forms.DialogResult = DialogResult.None
        bRetorno = FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditor, False, False, True, True, name, DialogMode.Normal, msgRetorno)

        If bRetorno = True Then
            My.Forms.RecordEditor.PrimaryCodeBox().Text = GetVisualTextBox07().Text
        End If
    End Sub

End Class
