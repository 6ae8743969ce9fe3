Imports NORRARA

Partial Public NotInheritable Class SearchForm4
    Inherits System.Windows.Forms.Form

    Private Function CalculateDefault() As Double
        Return SumAmountsForDate(True)
    End Function

    ''' <summary>
    ''' Fills one grid row's columns 24–27, 30, 50, 51 and sometimes 22, using three sources: a
    ''' branch-level table read, the record that FiscalItemRules.LoadRecordDetails fills, and
    ''' item-and-level table reads. Branch rules can finish the row early. Otherwise
    ''' itemRecord.Found chooses between the record path and the path built from table fields.
    ''' </summary>
    Private Sub UpdateRow(ByVal row As Int32, ByVal branchCode As String, ByVal itemCode As String, ByVal level As Int16)
        Dim itemRecord As New FiscalItemRules.ItemRecord
        ' Column 27 is cleared first, so every early exit below leaves it empty.
        GridColumns.SetValue(row, 27, String.Empty)
        ' When branchCode equals this cached string, all branch-level checks are skipped and
        ' control goes straight to the item lookup.
        If branchCode <> StringResources.GetCachedString(1277117186) Then
            ' Any one of these three conditions blanks columns 25 and 26, unchecks 24 and ends the
            ' method. Val yields 0 for empty or non-numeric text, so a missing branch field also
            ' takes this exit.
            If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843665), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & branchCode & StringResources.GetCachedString(1276645316), False)) = 0 _
             OrElse branchCode = StringResources.GetCachedString(1277117206) _
             OrElse (FiscalItemRules.IsFeatureEnabled() AndAlso Not FiscalItemRules.IsSubModeEnabled() AndAlso Not FiscalItemRules.HasRoundingAdjustment() AndAlso Not _bypassPricing) Then

                GridColumns.SetValue(row, 25, String.Empty)
                GridColumns.SetValue(row, 26, String.Empty)
                GridColumns.CellChecked(row, 24) = False
                Exit Sub
            Else
                ' Only a value of exactly 1 copies the two branch amounts into columns 25 and 26
                ' and ends the method. Any other non-zero value falls through to the item logic.
                If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276842512), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & branchCode & StringResources.GetCachedString(1276645316), False)) = 1 Then
                    GridColumns.SetValue(row, 25,
                                Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086546), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & branchCode & StringResources.GetCachedString(1276645316), False), Numeros.TiposNumerosValEx.Nenhum))
                    GridColumns.SetValue(row, 26,
                                Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277085856), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & branchCode & StringResources.GetCachedString(1276645316), False), Numeros.TiposNumerosValEx.Nenhum))
                    GridColumns.CellChecked(row, 24) = True
                    Exit Sub
                End If
            End If
        End If
        ' Explicit starting values, so Found and every Has flag stay False unless
        ' LoadRecordDetails sets them. With Found False, the table-field path further down runs.
        itemRecord.HasExtended = False
        itemRecord.Found = False
        itemRecord.ExtendedFlag = False
        itemRecord.ExtendedAmount = 0
        itemRecord.HasAltValue = False
        itemRecord.AltValue = 0
        itemRecord.HasThirdValue = False
        itemRecord.ThirdValue = 0

        ' amount is reused: it first holds the column 25 value and then the column 26 value.
        Dim amount As Double, percent As Double, noteText As String, groupValue As Double, isActive As Boolean, itemCount As Int32, legacyFlag As Boolean

        'TRAZ A CONTA FIXA
        If AccountingRules.ValidateStatusCode(OriginTextBox.Text, CInt(Val(AmountTextBox.Text)), CType(If(LCase(Trim(QuickSearchTextBox.Text)) <> StringResources.GetCachedString(1277118821), vbTrue, vbFalse),
                                                    Microsoft.VisualBasic.TriState)) Then
            Dim request As FiscalItemRules.RecordRequest
            ' The request combines the branch with the text of column 14. itemRecord is read after
            ' the call, and its Found flag picks the path below.
            request = BuildParams(branchCode, GridColumns.TextMatrix(row, 14))
            FiscalItemRules.LoadRecordDetails(request, itemRecord)

        End If

        percent = 0
        amount = 0
        ' Note priority is: a non-blank itemRecord.Note, then this item-and-level field, then the
        ' branch field read below when this one is blank. The winner is written to column 51 at
        ' the end.
        noteText = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277085990), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & itemCode & StringResources.GetCachedString(1277089428) & _
                                          level, False)

        If String.IsNullOrWhiteSpace(noteText) Then
            noteText = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277085990), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & branchCode & StringResources.GetCachedString(1276645316), False)
        End If

        If itemRecord.Found Then
            If Not String.IsNullOrWhiteSpace(itemRecord.Note) Then noteText = itemRecord.Note

            If itemRecord.HasExtended Then
                ' A ThirdValue from the record wins. Otherwise the item field goes through
                ' ResolveValue and is rounded by formatting to two decimals and parsing back.
                If itemRecord.HasThirdValue Then
                    amount = itemRecord.ThirdValue
                Else
                    amount = Numeros.ValEx(Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086546), StringResources.GetCachedString(1276712464),
                                                           StringResources.GetCachedString(1276648071) & itemCode &
                                                           StringResources.GetCachedString(1277086302) & level, False),
                                      Numeros.TiposNumerosValEx.Nenhum))
                    amount =
                   Numeros.ValEx(ReportHelper.FormatTwoDecimals(CStr(ResolveValue(branchCode, GridColumns.TextMatrix(row, 14), amount, True)), String.Empty), Numeros.TiposNumerosValEx.Nenhum)
                End If
                ' A zero or negative amount is shown as 100. For example, 0 gives 100 and 12.5
                ' stays 12.5.
                GridColumns.SetValue(row, 25, If(amount <= 0, 100, amount))

                'Calcula o CMV pois a flag está ligada
                isActive = itemRecord.IsActive
                ' AltValue wins when present. Otherwise ComputeItemValue supplies the value, with
                ' the same two-decimal round trip. refreshValidation is local and is not read
                ' afterwards.
                If itemRecord.HasAltValue Then
                    amount = itemRecord.AltValue
                Else
                    Dim refreshValidation As Boolean = False
                    itemCount = 0
                    amount =
                        Numeros.ValEx(
                            ReportHelper.FormatTwoDecimals(
                                CStr(ComputeItemValue(branchCode, itemCode, level, GridColumns.TextMatrix(row, 14), True, refreshValidation, itemCount)),
                                String.Empty), Numeros.TiposNumerosValEx.Nenhum)
                End If
                GridColumns.SetValue(row, 26, amount)

                GridColumns.CellChecked(row, 50) = isActive
                ' Column 22 is written only when HasSubValue is set and SubValue is positive.
                ' Otherwise it keeps its previous content.
                If itemRecord.SubValue > 0 AndAlso itemRecord.HasSubValue Then
                    GridColumns.SetValue(row, 22, itemRecord.SubValue)
                End If
                ' When ExtendedFlag is off, the amount comes from the checkbox or an item field. A
                ' checked CheckBoxActive forces 0, and then no fallback applies.
                If Not itemRecord.ExtendedFlag Then
                    If CheckBoxActive.Checked Then
                        itemRecord.ExtendedAmount = 0
                    Else
                        itemRecord.ExtendedAmount = Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277085856), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & itemCode & StringResources.GetCachedString(1277086302) &
                                                    level, False), Numeros.TiposNumerosValEx.Nenhum)
                        ' Fallback for a non-positive field. If column 20 holds 60 or 500, the
                        ' column 25 value written above is blanked and the amount stays as read.
                        ' Any other value gives 40; for example, a read of 0 with column 20 at 20
                        ' gives 40.
                        If itemRecord.ExtendedAmount <= 0 Then
                            groupValue = Val(GridColumns.TextMatrix(row, 20))
                            If groupValue = 60 OrElse groupValue = 500 Then
                                GridColumns.SetValue(row, 25, String.Empty)
                            Else
                                itemRecord.ExtendedAmount = 40
                            End If
                        End If
                    End If
                End If

                ' When ExtendedFlag was set, this writes whatever LoadRecordDetails left in
                ' ExtendedAmount, which starts at 0.
                GridColumns.SetValue(row, 27, itemRecord.ExtendedAmount)
                GridColumns.CellChecked(row, 24) = True
            Else
                ' A found record without extended data writes zeros here. The table-field path
                ' below writes empty strings instead.
                GridColumns.SetValue(row, 25, 0)
                GridColumns.SetValue(row, 26, 0)
                GridColumns.SetValue(row, 27, 0)
                GridColumns.CellChecked(row, 24) = False
            End If
            'TRAZ AS MARGENS QUE NÃO SÃO CONTAS FIXAS
            percent = itemRecord.CodeDecimal
            If Val(GridColumns.TextMatrix(row, 20)) = 51 Then
                If percent <= 0 OrElse percent > 100 Then percent = 100
            End If
            GridColumns.SetValue(row, 30, percent)
        Else

            'TRAZ AS MARGENS QUE NÃO SÃO CONTAS FIXAS COM CADASTRO ANTIGO QUE NÃO USA MARGEM COM CONTA DEFINIDA

            legacyFlag = False
            ' This path requires both item-and-level fields to be positive. If either is zero,
            ' missing or non-numeric, the row is blanked.
            If Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086546), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & itemCode & _
            StringResources.GetCachedString(1277086302) & _
            level, False), Numeros.TiposNumerosValEx.Nenhum) > 0 AndAlso _
            Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277085856), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & itemCode & _
            StringResources.GetCachedString(1277086302) & _
            level, False), Numeros.TiposNumerosValEx.Nenhum) > 0 Then

                GridColumns.SetValue(row, 25, Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086546), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & itemCode & _
               StringResources.GetCachedString(1277086302) & _
               level, False), Numeros.TiposNumerosValEx.Nenhum))

                GridColumns.SetValue(row, 27, Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277085856), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & itemCode & _
                                      StringResources.GetCachedString(1277086302) & _
                                      level, False), Numeros.TiposNumerosValEx.Nenhum))
                GridColumns.CellChecked(row, 24) = True

                ' itemCount and legacyFlag start at their reset values before ComputeItemValue.
                ' legacyFlag goes to column 50 after the If block whether or not this branch ran.
                itemCount = 0
                amount = Numeros.ValEx(ReportHelper.FormatTwoDecimals(CStr(ComputeItemValue(branchCode, itemCode, level, GridColumns.TextMatrix(row, 14), True, legacyFlag, itemCount)), String.Empty), Numeros.TiposNumerosValEx.Nenhum)

                ' This writes the text of the amount straight into the cell instead of calling
                ' SetValue as the other columns do.
                GridColumns.TextMatrix(row, 26) = CStr(amount)
            Else
                GridColumns.SetValue(row, 25, String.Empty)
                GridColumns.SetValue(row, 27, String.Empty)
                GridColumns.SetValue(row, 26, String.Empty)
                GridColumns.CellChecked(row, 24) = False

            End If

            GridColumns.CellChecked(row, 50) = legacyFlag

            ' The percent comes from a separate item-and-level field. It gets the same clamp to
            ' 100 for column 20 value 51 as the record path.
            percent = Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086191), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & itemCode &
            StringResources.GetCachedString(1277086302) & _
            level, False), Numeros.TiposNumerosValEx.Nenhum)
            If Val(GridColumns.TextMatrix(row, 20)) = 51 Then
                If percent <= 0 OrElse percent > 100 Then percent = 100
            End If
            GridColumns.SetValue(row, 30, percent)

        End If


        ' Written on every path that gets past the branch checks, so the early exits leave column
        ' 51 untouched.
        GridColumns.TextMatrix(row, 51) = noteText

    End Sub

End Class
