' Handles edits to cells of the GridColumns grid on a form by refilling the dependent columns of
' the edited row and then recalculating totals. ApplyCellChange dispatches on the edited column
' number and reads item, price, stock and group records through AppSession's database. It uses
' FiscalItemRules to derive code, kind and status descriptions, and it reads form text boxes plus
' the _isInitialized and _isDirty flags. When the item code in column 2 changes, most paths call
' UpdateItemRateColumns to refresh the rate columns. ApplyCellChange then calls itself for column
' 7, and after that RecalcRowValues and UpdateCounters run, so that quantity-dependent values are
' recomputed last.
Partial Public NotInheritable Class SearchForm4
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reacts to a change in the cell at row and column. Passing row -1 and column -1 only triggers
    ''' a full recalculation, and any other row outside 0 to Rows-1 is ignored. Each column number
    ''' maps to one branch below, and columns that are not listed fall through with no extra work
    ''' beyond restoring the grid state.
    ''' </summary>
    Private Sub ApplyCellChange(ByVal row As Integer, ByVal column As Integer, ByVal isCascade As Boolean)
        Dim rs As NORRARA.Dados.Recordset
        Dim itemCode As String
        Dim parentType As Short
        Dim parentCode As String
        Dim counterKey As String
        Dim typeValue As Double
        Dim hasBalance As Boolean
        Dim percent, basePercent, itemValue As Double
        Dim selectedColumn As Integer
        Dim found As Boolean
        Dim rsStock As NORRARA.Dados.Recordset
        Dim rsPrice As NORRARA.Dados.Recordset

        ' Both codes start empty so the comparisons and fiscal lookups below get a defined value
        ' even when the branches that would fill them are skipped.
        parentCode = String.Empty
        itemCode = String.Empty
        ' After RecalculateAll, the -1 row fails the range check below, so nothing else runs for
        ' this call.
        If row = -1 And column = -1 Then
            RecalculateAll()
        End If
        If row >= 0 AndAlso row < GridColumns.Rows Then

            ' IsReady and AutoRedraw are switched off while many cells are written and are
            ' restored at the end. In the nested call made for column 7, the saved values are
            ' already False, so only the outermost call puts the original state back.
            Dim estadoIsReady As Boolean
            Dim estadoAutoRedraw As Boolean
            estadoIsReady = GridColumns.IsReady
            GridColumns.IsReady = False
            estadoAutoRedraw = GridColumns.AutoRedraw
            GridColumns.AutoRedraw = False

            selectedColumn = column
            Select Case selectedColumn
                Case 1
                    UpdateRowState(row)
                ' The item code column rebuilds almost the whole row, and column 17 is always
                ' cleared first.
                Case 2 'Coluna do codigo
                    itemCode = GridColumns.TextMatrix(row, 2)
                    GridColumns.SetValue(row, 17, String.Empty)
                    ' Column 1 selects the row kind. A value of 0 runs the item lookup and a value
                    ' of 1 runs the short lookup further down. Any other value skips both lookups
                    ' but still reaches the column 7 re-run and counter update at the end.
                    typeValue = Val(GridColumns.TextMatrix(row, 1))
                    If typeValue = 0 Then
                        ' Resolves the parent code and type that every fiscal rule call in this
                        ' branch receives.
                        FindParentCode(row, parentCode, parentType)
                        If Not Trim(itemCode) = String.Empty Then
                            ' When this session setting reads 1, the typed code is resolved
                            ' through two alternative queries tried in order, and the first hit
                            ' replaces the text in column 2. Single quotes in the code are doubled
                            ' so the SQL literal stays intact.
                            If Val(AppSession.Session.FieldValues.SBInformacao(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1277137622))) = 1 Then
                                found = False
                                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277137467) & Replace(itemCode, "'", "''") & StringResources.GetCachedString(1276645316), rs, String.Empty, True, String.Empty, False) > 0 Then
                                    itemCode = CStr(rs.Value(StringResources.GetCachedString(1276684478)))
                                    found = True
                                Else
                                    If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277137473) & Replace(itemCode, "'", "''") & StringResources.GetCachedString(1276645316), rs, String.Empty, True, String.Empty, False) > 0 Then
                                        itemCode = CStr(rs.Value(StringResources.GetCachedString(1276644844)))
                                        found = True
                                    End If
                                End If
                                ' A resolved code also defaults the quantity in column 7 to 1 when
                                ' it is empty, zero or negative.
                                If found Then
                                    GridColumns.TextMatrix(row, 2) = itemCode
                                    If NORRARA.Numeros.ValEx(GridColumns.TextMatrix(row, 7)) <= 0 Then
                                        GridColumns.TextMatrix(row, 7) = 1
                                    End If
                                End If
                                rs = Nothing
                            End If
                        End If
                        ' The first special code clears the descriptive columns, puts a fixed text
                        ' in column 6 and derives its fiscal columns without any item record.
                        If itemCode = StringResources.GetCachedString(1277117186) Then
                            Dim isChecked As Boolean
                            GridColumns.SetValue(row, 4, String.Empty)
                            GridColumns.SetValue(row, 5, String.Empty)
                            GridColumns.SetValue(row, 6, StringResources.GetCachedString(1276964347))
                            GridColumns.SetValue(row, 8, String.Empty)
                            GridColumns.SetValue(row, 9, String.Empty)
                            GridColumns.SetValue(row, 7, String.Empty)
                            GridColumns.SetValue(row, 16, String.Empty)
                            GridColumns.SetValue(row, 14, String.Empty)
                            GridColumns.SetValue(row, 48, String.Empty)
                            ' Column 19 must be filled before column 20 because column 20 is
                            ' parsed from it. Column 14 was just cleared, so ComputeValue receives
                            ' an empty value.
                            GridColumns.SetValue(row, 19, ComputeValue(itemCode, parentCode, parentType, True, GridColumns.TextMatrix(row, 14)))
                            isChecked = False
                            ' ComputeItemValue returns the value for column 22 and sets isChecked,
                            ' which is copied to column 50.
                            itemValue = ComputeItemValue(itemCode, parentCode, parentType, GridColumns.TextMatrix(row, 14), False, isChecked, 0)
                            GridColumns.CellChecked(row, 50) = isChecked
                            GridColumns.SetValue(row, 22, ReportHelper.FormatTwoDecimalsMasked(CStr(itemValue), String.Empty))

                            ' With column 19 empty and the feature enabled, the description is
                            ' parsed from the empty text. With the feature off, the value decides
                            ' the code: an itemValue of 12.5 gives Cst00 and a value of 0 gives
                            ' Cst41.
                            If Trim(GridColumns.TextMatrix(row, 19)) = String.Empty Then
                                If FiscalItemRules.IsFeatureEnabled() Then
                                    GridColumns.SetValue(row, 20, FiscalItemRules.GetCodeDescription(FiscalItemRules.ParseCode(GridColumns.TextMatrix(row, 19), FiscalItemRules.IsFeatureEnabled() AndAlso Not FiscalItemRules.IsSubModeEnabled())))
                                Else
                                    GridColumns.SetValue(row, 20, FiscalItemRules.GetCodeDescription(If(itemValue > 0, DocumentCode.Cst00, DocumentCode.Cst41)))
                                End If
                            Else
                                GridColumns.SetValue(row, 20, FiscalItemRules.GetCodeDescription(FiscalItemRules.ParseCode(GridColumns.TextMatrix(row, 19), FiscalItemRules.IsFeatureEnabled() AndAlso Not FiscalItemRules.IsSubModeEnabled())))
                            End If

                            GridColumns.SetValue(row, 31, FiscalItemRules.GetKindDescription(FiscalItemRules.ResolveRecordKind(parentCode, parentType, String.Empty)))
                            UpdateRow(row, itemCode, parentCode, parentType)
                            GridColumns.SetValue(row, 43, FiscalItemRules.GetStatusDescription(ReadItemLevel(itemCode, GridColumns.TextMatrix(row, 14), parentCode, parentType)))
                            GridColumns.SetValue(row, 47, FiscalItemRules.GetStatusDescription(ReadItemFlag(itemCode, GridColumns.TextMatrix(row, 14), parentCode, parentType)))
                            UpdateItemRateColumns(row, column)
                        ElseIf itemCode = StringResources.GetCachedString(1277117206) Then
                            GridColumns.SetValue(row, 4, String.Empty)
                            GridColumns.SetValue(row, 5, String.Empty)
                            GridColumns.SetValue(row, 6, StringResources.GetCachedString(1276894417))
                            GridColumns.SetValue(row, 8, String.Empty)
                            GridColumns.SetValue(row, 9, String.Empty)
                            GridColumns.SetValue(row, 7, String.Empty)
                            GridColumns.SetValue(row, 16, String.Empty)
                            GridColumns.SetValue(row, 14, String.Empty)
                            GridColumns.SetValue(row, 48, String.Empty)
                            GridColumns.SetValue(row, 53, String.Empty)
                            GridColumns.SetValue(row, 19, ComputeValue(itemCode, parentCode, parentType, True, GridColumns.TextMatrix(row, 14)))
                            GridColumns.SetValue(row, 22, 0)
                            If Trim(GridColumns.TextMatrix(row, 19)) = String.Empty Then
                                ' A default code is written to an empty column 19 unless the
                                ' feature is enabled, the sub mode is off and the parent code
                                ' equals one of the two cached codes. The default depends on the
                                ' same feature and sub mode test.
                                If Not FiscalItemRules.IsFeatureEnabled() OrElse FiscalItemRules.IsSubModeEnabled() OrElse (Not parentCode = StringResources.GetCachedString(1277130777) AndAlso Not parentCode = StringResources.GetCachedString(1277130852)) Then
                                    If FiscalItemRules.IsFeatureEnabled() AndAlso Not FiscalItemRules.IsSubModeEnabled() Then
                                        GridColumns.SetValue(row, 19, StringResources.GetCachedString(1277137793))
                                    Else
                                        GridColumns.SetValue(row, 19, StringResources.GetCachedString(1277137807))
                                    End If
                                End If
                            End If
                            GridColumns.SetValue(row, 20, FiscalItemRules.GetCodeDescription(FiscalItemRules.ParseCode(GridColumns.TextMatrix(row, 19), FiscalItemRules.IsFeatureEnabled() AndAlso Not FiscalItemRules.IsSubModeEnabled())))
                            GridColumns.SetValue(row, 31, FiscalItemRules.GetKindDescription(RecordKind.Cst53))
                            GridColumns.SetValue(row, 25, String.Empty)
                            GridColumns.SetValue(row, 26, String.Empty)
                            GridColumns.CellChecked(row, 24) = False
                            GridColumns.SetValue(row, 43, FiscalItemRules.GetStatusDescription(ReadItemLevel(itemCode, GridColumns.TextMatrix(row, 14), parentCode, parentType)))
                            GridColumns.SetValue(row, 47, FiscalItemRules.GetStatusDescription(ReadItemFlag(itemCode, GridColumns.TextMatrix(row, 14), parentCode, parentType)))
                            UpdateItemRateColumns(row, column)
                        Else
                            ' For any other code, the item record is looked up with the current
                            ' mode label. Its fields fill columns 4, 5, 6, 14, 48 and 53, and
                            ' column 4 becomes editable.
                            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277137812) & GetModeLabel() & StringResources.GetCachedString(1277137870) & Replace(itemCode, "'", "''") & StringResources.GetCachedString(1276645316), rs, String.Empty, True, String.Empty, False) > 0 Then
                                GridColumns.CellReadOnly(row, 4) = False
                                GridColumns.SetValue(row, 4, rs.Value(StringResources.GetCachedString(1276650351)))
                                GridColumns.SetValue(row, 5, rs.Value(StringResources.GetCachedString(1276648922)))
                                GridColumns.SetValue(row, 6, rs.Value(StringResources.GetCachedString(1276843879)))
                                GridColumns.SetValue(row, 14, rs.Value(StringResources.GetCachedString(1276842564)))
                                GridColumns.SetValue(row, 48, rs.Value(StringResources.GetCachedString(1277124882)))
                                GridColumns.SetValue(row, 53, rs.ValueDouble(StringResources.GetCachedString(1276842868), 9))
                                ' The row is recalculated after column 14 is filled and before
                                ' ComputeValue, because ComputeValue reads column 14.
                                RecalculateAll(CShort(row))
                                GridColumns.SetValue(row, 19, ComputeValue(itemCode, parentCode, parentType, True, GridColumns.TextMatrix(row, 14)))
                                ' The price lookup combines the item code with the numeric value
                                ' of NotesTextBox. When there is no match, column 16 is left
                                ' empty.
                                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277137740) & Replace(itemCode, "'", "''") & StringResources.GetCachedString(1276645067) & Val(NotesTextBox.Text), rsPrice, String.Empty, True, String.Empty, False) > 0 Then
                                    GridColumns.SetValue(row, 16, rsPrice.Value(StringResources.GetCachedString(1276645010)))
                                Else
                                    GridColumns.SetValue(row, 16, String.Empty)
                                End If

                                Dim rowChecked As Boolean
                                itemValue = ComputeItemValue(itemCode, parentCode, parentType, GridColumns.TextMatrix(row, 14), False, rowChecked, 0)
                                GridColumns.CellChecked(row, 50) = rowChecked
                                GridColumns.SetValue(row, 22, ReportHelper.FormatTwoDecimalsMasked(CStr(itemValue), String.Empty))

                                ' GetPreviousBalance fills column 34 and reports through
                                ' hasBalance whether a balance exists, and that flag becomes the
                                ' check in column 33.
                                GridColumns.SetValue(row, 34, FiscalItemRules.GetPreviousBalance(GridColumns.TextMatrix(row, 14), parentCode, parentType, True, hasBalance))
                                GridColumns.CellChecked(row, 33) = hasBalance
                                ' When this record field is 0 and the same parent test as above
                                ' passes, fixed codes are used. Csosn400 applies when the feature
                                ' is on and the sub mode is off, Cst41 applies otherwise, and the
                                ' kind is Cst53. In every other case, column 20 is parsed from
                                ' column 19 and the kind comes from the record's group field.
                                If Val(rs.Value(StringResources.GetCachedString(1276843665))) = 0 AndAlso (Not FiscalItemRules.IsFeatureEnabled() OrElse FiscalItemRules.IsSubModeEnabled() OrElse (Not parentCode = StringResources.GetCachedString(1277130777) AndAlso Not parentCode = StringResources.GetCachedString(1277130852))) Then
                                    If FiscalItemRules.IsFeatureEnabled() AndAlso Not FiscalItemRules.IsSubModeEnabled() Then
                                        GridColumns.SetValue(row, 20, FiscalItemRules.GetCodeDescription(DocumentCode.Csosn400))
                                    Else
                                        GridColumns.SetValue(row, 20, FiscalItemRules.GetCodeDescription(DocumentCode.Cst41))
                                    End If
                                    GridColumns.SetValue(row, 31, FiscalItemRules.GetKindDescription(RecordKind.Cst53))
                                Else
                                    GridColumns.SetValue(row, 20, FiscalItemRules.GetCodeDescription(FiscalItemRules.ParseCode(GridColumns.TextMatrix(row, 19), FiscalItemRules.IsFeatureEnabled() AndAlso Not FiscalItemRules.IsSubModeEnabled())))
                                    GridColumns.SetValue(row, 31, FiscalItemRules.GetKindDescription(FiscalItemRules.ResolveRecordKind(parentCode, parentType, CStr(rs.Value(StringResources.GetCachedString(1276842564))))))
                                End If
                                UpdateRow(row, itemCode, parentCode, parentType)
                                ' The same zero field combined with a quantity that is empty or
                                ' not positive puts a cached default text in column 7.
                                If Val(rs.Value(StringResources.GetCachedString(1276843665))) = 0 And NORRARA.Numeros.ValEx(GridColumns.TextMatrix(row, 7)) <= 0 Then
                                    GridColumns.SetValue(row, 7, StringResources.GetCachedString(1276651315))
                                End If
                                UpdateItemRateColumns(row, column)
                            Else
                                GridColumns.SetValue(row, 4, String.Empty)
                                GridColumns.SetValue(row, 5, String.Empty)
                                GridColumns.SetValue(row, 6, String.Empty)
                                GridColumns.SetValue(row, 8, String.Empty)
                                GridColumns.SetValue(row, 9, String.Empty)
                                GridColumns.SetValue(row, 16, String.Empty)
                                GridColumns.SetValue(row, 14, String.Empty)
                                GridColumns.SetValue(row, 19, String.Empty)
                                GridColumns.SetValue(row, 25, String.Empty)
                                GridColumns.SetValue(row, 26, String.Empty)
                                GridColumns.SetValue(row, 20, String.Empty)
                                GridColumns.SetValue(row, 31, String.Empty)
                                GridColumns.SetValue(row, 48, String.Empty)
                                GridColumns.SetValue(row, 53, String.Empty)
                                GridColumns.SetValue(row, 43, FiscalItemRules.GetStatusDescription(ReadItemLevel(itemCode, GridColumns.TextMatrix(row, 14), parentCode, parentType)))
                                GridColumns.SetValue(row, 47, FiscalItemRules.GetStatusDescription(ReadItemFlag(itemCode, GridColumns.TextMatrix(row, 14), parentCode, parentType)))

                                GridColumns.SetValue(row, 38, String.Empty)
                                GridColumns.SetValue(row, 41, String.Empty)
                                GridColumns.SetValue(row, 45, String.Empty)
                            End If
                        End If
                        ' Both recordsets are released before UpdateRowState refreshes the row,
                        ' whichever branch ran.
                        rs = Nothing
                        rsPrice = Nothing
                        UpdateRowState(row)
                    ElseIf typeValue = 1 Then
                        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277137039) & Replace(itemCode, "'", "''") & StringResources.GetCachedString(1277137148), rs, String.Empty, True, String.Empty, False) > 0 Then
                            GridColumns.SetValue(row, 4, rs.Value(StringResources.GetCachedString(1276650351)))
                        Else
                            GridColumns.SetValue(row, 4, String.Empty)
                        End If
                        SelectRow(row)
                        RecalculateAll()
                    End If
                    ' The row is re-run as if its quantity had been edited, so the column 7 logic
                    ' (totals and the percentage in column 52) sees the new code. Only after that
                    ' do RecalcRowValues and the counter update run.
                    ApplyCellChange(row, 7, False)
                    RecalcRowValues(row)
                    counterKey = StringResources.GetCachedString(1276644140)
                    UpdateCounters(counterKey)
                ' A new group code refreshes the rate columns first, then the row, the previous
                ' balance and its check, and the kind, and recalculates totals last.
                Case 14
                    UpdateItemRateColumns(row, column)
                    itemCode = GridColumns.TextMatrix(row, 2)
                    FindParentCode(row, parentCode, parentType)
                    UpdateRow(row, itemCode, parentCode, parentType)
                    GridColumns.SetValue(row, 34, FiscalItemRules.GetPreviousBalance(GridColumns.TextMatrix(row, 14), parentCode, parentType, True, hasBalance))
                    GridColumns.CellChecked(row, 33) = hasBalance
                    GridColumns.SetValue(row, 31, FiscalItemRules.GetKindDescription(FiscalItemRules.ResolveRecordKind(parentCode, parentType, GridColumns.TextMatrix(row, 14))))
                    RecalculateTotals(True)
                ' Columns 11 and 12 are two ways of entering the same discount. Editing column 11
                ' clears column 12 so the two cannot disagree.
                Case 11
                    GridColumns.SetValue(row, 12, String.Empty)
                    RecalculateTotals(True)
                ' An empty column 12 empties column 11. Otherwise column 11 is derived from column
                ' 12 using the base value in column 8.
                Case 12
                    If Trim(GridColumns.TextMatrix(row, 12)) = String.Empty Then
                        GridColumns.SetValue(row, 11, String.Empty)
                    Else
                        GridColumns.SetValue(row, 11, NORRARA.Numeros.CalculaPercDescEquivalente(GridColumns.TextMatrix(row, 12), NORRARA.Numeros.ValEx(GridColumns.TextMatrix(row, 8))))
                    End If
                    RecalculateTotals(True)
                ' For the two special codes, once the form is initialized, column 9 is copied into
                ' column 8 and both discount columns are cleared.
                Case 9
                    If _isInitialized AndAlso (GridColumns.TextMatrix(row, 2) = StringResources.GetCachedString(1277117186) Or GridColumns.TextMatrix(row, 2) = StringResources.GetCachedString(1277117206)) Then
                        GridColumns.SetValue(row, 8, GridColumns.TextMatrix(row, 9))
                        GridColumns.SetValue(row, 12, String.Empty)
                        GridColumns.SetValue(row, 11, String.Empty)
                    End If
                    ' When not dirty, column 11 becomes 100 minus the base percentage of columns 8
                    ' and 9. For example, a base of 80 gives 20. It is written only when it
                    ' differs from the current value, and column 12 is cleared when it is.
                    If Not _isDirty Then
                        basePercent = NORRARA.Numeros.CalculaBasePercentual(NORRARA.Numeros.ValEx(GridColumns.TextMatrix(row, 8)), NORRARA.Numeros.ValEx(GridColumns.TextMatrix(row, 9)))
                        basePercent = 100 - basePercent
                        If basePercent <> NORRARA.Numeros.ValEx(GridColumns.TextMatrix(row, 11)) Then
                            GridColumns.SetValue(row, 12, String.Empty)
                            GridColumns.SetValue(row, 11, basePercent)
                        End If
                    End If
                    RecalculateTotals(True)
                ' These columns only feed the totals, so nothing else in the row is touched.
                Case 8, 19, 22, 24, 25, 26, 33, 34, 36, 38, 41, 45, 50
                    RecalculateTotals(True)
                Case 7
                    RecalculateTotals(True)
                    ' Column 52 is filled only when the filter is set, the first accounting flag
                    ' is on, the type is 3, the session feature and the fiscal feature are on, and
                    ' the row has a code.
                    If Not String.IsNullOrWhiteSpace(FilterTextBox.Text) AndAlso AccountingRules.IsFirstFlagEnabled() AndAlso Val(TypeTextBox.Text) = 3 AndAlso AppSession.Session.FeatureFlags.IsEnabled() AndAlso FiscalItemRules.IsFeatureEnabled() AndAlso Not String.IsNullOrWhiteSpace(GridColumns.TextMatrix(row, 2)) Then
                        rsStock = Nothing
                        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277137111) & Replace(FilterTextBox.Text, "'", "''") & StringResources.GetCachedString(1277137385) & Replace(GridColumns.TextMatrix(row, 2), "'", "''") & StringResources.GetCachedString(1276645316), rsStock, String.Empty, True, String.Empty, False) > 0 Then
                            ' The percentage is quantity times 100 divided by the stock field,
                            ' falling back to 100. For example, 5 against 20 gives 25. A result of
                            ' 30 against 20 would give 150, which is out of range, so 100 is used.
                            percent = 100
                            If rsStock.ValueDouble(StringResources.GetCachedString(1277011557), 9) > 0 AndAlso NORRARA.Numeros.ValEx(GridColumns.TextMatrix(row, 7)) > 0 Then
                                percent = NORRARA.Numeros.ValEx(GridColumns.TextMatrix(row, 7)) * 100 / rsStock.ValueDouble(StringResources.GetCachedString(1277011557), 9)
                            End If
                            If percent > 100 OrElse percent <= 0 Then
                                percent = 100
                            End If
                            GridColumns.TextMatrix(row, 52) = CStr(Math.Round(percent, 2))
                        End If
                        rsStock = Nothing
                    ElseIf NORRARA.Numeros.ValEx(GridColumns.TextMatrix(row, 52)) > 0 Then
                        GridColumns.TextMatrix(row, 52) = String.Empty
                    End If
                ' Column 13 is the only column here that recalculates totals with False.
                Case 13
                    RecalculateTotals(False)
                Case 10
                    RecalculateTotals(True)
                ' These columns are listed so that an edit to them does nothing beyond restoring
                ' the grid state.
                Case 3, 4, 5, 6, 15, 16, 17, 18, 20, 21, 23, 27, 28, 29, 30, 31, 32, 35, 37, 39, 40
            End Select
            ' The grid flags saved at the start are restored on every path that passed the row
            ' check.
            GridColumns.IsReady = estadoIsReady
            GridColumns.AutoRedraw = estadoAutoRedraw
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the status columns 43 and 47 and the rate columns 36, 38, 41 and 45 of one row,
    ''' but only when column 1 of the row is 0. It reads the item record by column 2 and the group
    ''' record by column 14.
    ''' </summary>
    Private Sub UpdateItemRateColumns(ByVal row As Integer, ByVal column As Integer)
        Dim rs As NORRARA.Dados.Recordset
        Dim parentCode As String
        Dim parentType As Short
        Dim itemCode As String
        Dim groupCode As String

        If Val(GridColumns.TextMatrix(row, 1)) = 0 Then
            parentCode = String.Empty
            parentType = 0
            FindParentCode(row, parentCode, parentType)
            itemCode = GridColumns.TextMatrix(row, 2)
            groupCode = GridColumns.TextMatrix(row, 14)
            GridColumns.SetValue(row, 43, FiscalItemRules.GetStatusDescription(ReadItemLevel(itemCode, groupCode, parentCode, parentType)))
            GridColumns.SetValue(row, 47, FiscalItemRules.GetStatusDescription(ReadItemFlag(itemCode, groupCode, parentCode, parentType)))
            rs = Nothing
            ' codeState stays UseDefault when CodeTextBox is empty. It becomes True when the
            ' looked-up field reads 1 and False otherwise. Only False blocks the rate in column 38
            ' further down.
            Dim codeState As Microsoft.VisualBasic.TriState = TriState.UseDefault
            If Not Trim(CodeTextBox.Text) = String.Empty Then
                If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086588), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & Replace(CodeTextBox.Text, "'", "''") & StringResources.GetCachedString(1277086302) & Val(AmountTextBox.Text), False)) = 1 Then
                    codeState = TriState.True
                Else
                    codeState = TriState.False
                End If
            End If
            ' When the item's first flag is 1, column 36 is checked and column 38 is cleared.
            ' Otherwise column 38 shows the rate only when the second flag is 1 and either the
            ' feature is off, the sub mode is on, or the third field is 1 with codeState not
            ' False.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277137185) & Replace(itemCode, "'", "''") & StringResources.GetCachedString(1276645316), rs, String.Empty, True, String.Empty, False) > 0 Then
                GridColumns.CellChecked(row, 36) = Val(rs.Value(StringResources.GetCachedString(1276843162))) = 1
                If Val(rs.Value(StringResources.GetCachedString(1276843162))) = 1 Then
                    GridColumns.SetValue(row, 38, String.Empty)
                Else
                    If Val(rs.Value(StringResources.GetCachedString(1277137222))) = 1 Then
                        If Not FiscalItemRules.IsFeatureEnabled() OrElse FiscalItemRules.IsSubModeEnabled() OrElse (rs.ValueInteger(StringResources.GetCachedString(1277116795)) = 1 AndAlso Not codeState = TriState.False) Then
                            GridColumns.SetValue(row, 38, ReportHelper.FormatTwoDecimalsMasked(CStr(rs.ValueDouble(StringResources.GetCachedString(1277120765), 9)), String.Empty))
                        Else
                            GridColumns.SetValue(row, 38, String.Empty)
                        End If
                    Else
                        GridColumns.SetValue(row, 38, String.Empty)
                    End If
                End If
            Else
                GridColumns.SetValue(row, 38, String.Empty)
            End If
            rs = Nothing
            ' The group record fills columns 41 and 45 only when its flag is 1 and the fiscal
            ' feature is disabled. A missing group clears both columns.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277137241) & Replace(groupCode, "'", "''") & StringResources.GetCachedString(1276645316), rs, String.Empty, True, String.Empty, False) > 0 Then
                If Val(rs.Value(StringResources.GetCachedString(1277086642))) = 1 AndAlso Not FiscalItemRules.IsFeatureEnabled() Then
                    GridColumns.SetValue(row, 41, ReportHelper.FormatTwoDecimalsMasked(CStr(rs.ValueDouble(StringResources.GetCachedString(1277086606), 9)), String.Empty))
                    GridColumns.SetValue(row, 45, ReportHelper.FormatTwoDecimalsMasked(CStr(rs.ValueDouble(StringResources.GetCachedString(1277086612), 9)), String.Empty))
                Else
                    GridColumns.SetValue(row, 41, String.Empty)
                    GridColumns.SetValue(row, 45, String.Empty)
                End If
            Else
                GridColumns.SetValue(row, 41, String.Empty)
                GridColumns.SetValue(row, 45, String.Empty)
            End If
            ' The statuses are recomputed after the lookups. This second pass writes column 47
            ' through GetSecondaryStatusDescription, so that text is the final value the row
            ' keeps.
            GridColumns.SetValue(row, 43, FiscalItemRules.GetStatusDescription(ReadItemLevel(itemCode, groupCode, parentCode, parentType)))
            GridColumns.SetValue(row, 47, FiscalItemRules.GetSecondaryStatusDescription(ReadItemFlag(itemCode, groupCode, parentCode, parentType)))
            rs = Nothing
        End If
    End Sub
End Class
