' Handles cell-level editing of the item grid. ValidateRowInput checks an edit before it is
' accepted and sets its ByRef cancel flag to reject it; it does this by opening lookup dialogs or
' a session transaction, depending on the column. ProcessRowChange runs after a value is in place:
' it fills the row's dependent columns from database queries and FiscalItemRules, then
' recalculates totals. Column 1 holds a numeric row type (cycled 0→1→2 by column 0) that decides
' which lookup or query applies, column 2 holds the item code, and column 14 holds a code chosen
' through the transaction. HighlightCell paints cells by editability, and BuildItemRecord
' assembles a FiscalItemRules.RecordRequest from form controls and table reads.
Partial Public NotInheritable Class ItemSelectionForm
    Inherits Form

    ''' <summary>
    ''' Decides whether an edit of (row, col) may proceed, possibly writing the chosen value into
    ''' another cell; cancel is only ever set to True here, so a caller's False stays False unless a
    ''' dialog or transaction is abandoned.
    ''' </summary>
    Private Sub ValidateRowInput(ByVal row As Integer, ByVal col As Integer, ByRef cancel As Boolean)
        Dim lookupItem As NORRARA.Visual.ItemText, cellValue As String, i As Integer

        ' A negative row returns at once, leaving cancel and the grid untouched.
        If row < 0 Then Exit Sub

        ' One ItemText instance serves whichever dialog branch runs; the dialog puts the picked
        ' value in its Text property, which is then copied to the grid.
        lookupItem = New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)

        lookupItem.Text = String.Empty

        ' Columns not listed below fall through with no dialog and no change to cancel.
        Select Case col

            Case 3
                ' The row type in column 1 picks the dialog: type 0 and type 1 use different
                ' titles, and type 1 also passes a filter string as the third argument. Any other
                ' type, such as 2, opens nothing and the edit passes.
                Select Case Val(GetGrid01().TextMatrix(row, 1))
                    Case 0
                        If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), lookupItem, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty) Then
                            GetGrid01().TextMatrix(row, 2) = lookupItem.Text
                        Else
                            ' Closing the dialog without a choice rejects the edit and leaves
                            ' column 2 as it was.
                            cancel = True
                        End If

                    Case 1
                        If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646599), lookupItem, StringResources.GetCachedString(1277137607), String.Empty, AddressSearchForm.FieldSlot.None, String.Empty) Then
                            GetGrid01().TextMatrix(row, 2) = lookupItem.Text
                        Else
                            cancel = True
                        End If

                End Select
            ' Clicking column 0 cycles the row type in column 1: empty becomes 0, 1 becomes 2, 2
            ' becomes 0, and anything else (including 0) becomes 1. So repeated clicks go 0→1→2→0.
            Case 0
                cellValue = GetGrid01().TextMatrix(row, 1)

                If cellValue = String.Empty Then
                    ' An empty type becomes 0 without clearing column 4, unlike the 2→0 step
                    ' below.
                    GetGrid01().TextMatrix(row, 1) = 0
                Else
                    Select Case Val(cellValue)

                        Case 1
                            ' Moving from 1 to 2 keeps column 4, while both other transitions
                            ' clear it.
                            GetGrid01().TextMatrix(row, 1) = 2

                        Case 2
                            GetGrid01().TextMatrix(row, 1) = 0
                            GetGrid01().TextMatrix(row, 4) = String.Empty

                        Case Else
                            GetGrid01().TextMatrix(row, 1) = 1
                            GetGrid01().TextMatrix(row, 4) = String.Empty

                    End Select
                End If

            ' Column 15 runs a session transaction to pick a code for the row. Initialize must
            ' come first so that the arguments added below start from an empty set.
            Case 15

                AppHost.AppSession.Transaction.Initialize(False)

                cellValue = String.Empty

                ' Collects the column-14 codes of every other row whose column-2 text matches this
                ' row's, trimmed and case-insensitive, so the transaction can exclude them. Each
                ' code is wrapped on both sides by the same delimiter string. For example, if rows
                ' 0 and 3 share this row's item, two wrapped codes are concatenated.
                For i = 0 To GetGrid01().Rows - 1
                    If (i <> row) AndAlso (LCase(Trim(GetGrid01().TextMatrix(row, 2))) = LCase(Trim(GetGrid01().TextMatrix(i, 2)))) Then
                        cellValue &= StringResources.GetCachedString(1276644595) & Trim(GetGrid01().TextMatrix(i, 14)) & StringResources.GetCachedString(1276644595)
                    End If
                Next i

                ' Arguments go in a fixed order: the numeric value of VisualTextBox01 (non-numeric
                ' text gives 0), the picker date, this row's column-2 text, then False.
                AppHost.AppSession.Transaction.AddArgument(CInt(Val(GetVisualTextBox01().Text)))
                AppHost.AppSession.Transaction.AddArgument(GetDatePicker01().Value)
                AppHost.AppSession.Transaction.AddArgument(GetGrid01().TextMatrix(row, 2))
                AppHost.AppSession.Transaction.AddArgument(False)
                AppHost.AppSession.Transaction.SetExcludedCodes(cellValue)
                ' The row's current column-14 code is passed as the starting value, so an existing
                ' choice is presented again.
                AppHost.AppSession.Transaction.Code(GetGrid01().TextMatrix(row, 14))

                ' On confirmation, the selected code replaces column 14 and the result value goes
                ' into column 7 through SetValue; otherwise the edit is rejected.
                If AppHost.AppSession.Transaction.Confirm() Then

                    GetGrid01().TextMatrix(row, 14) = AppHost.AppSession.Transaction.Code()
                    GetGrid01().SetValue(row, 7, AppHost.AppSession.Transaction.ResultValue())
                Else
                    cancel = True
                End If

                ' Finish runs after both outcomes, so the session is ended whether or not the
                ' transaction was confirmed.
                AppHost.AppSession.Finish(Nothing)

            ' Column 12 opens a lookup for every row type, but writes the choice into column 11,
            ' not into the column being edited.
            Case 12
                If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646001), lookupItem, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty) Then
                    GetGrid01().TextMatrix(row, 11) = lookupItem.Text

                Else
                    cancel = True
                End If

        End Select

        lookupItem = Nothing
    End Sub

    ''' <summary>
    ''' Column 4 is never repainted here. Other cells get the Control system color when read-only
    ''' and the Window color when editable.
    ''' </summary>
    Private Sub HighlightCell(ByVal row As Integer, ByVal col As Integer, ByVal isReadOnly As Boolean)
        If (col <> 4) Then
            'CONTROLE PARA EDICAO CELULA
            If isReadOnly Then
                ' The color is assigned only when it differs, so calling this repeatedly for the
                ' same state does not rewrite the cell property.
                If Not GetGrid01().CellBackColor(row, col).Equals(Drawing.SystemColors.Control) Then
                    GetGrid01().CellBackColor(row, col) = Drawing.SystemColors.Control
                End If
            Else
                If Not GetGrid01().CellBackColor(row, col).Equals(Drawing.SystemColors.Window) Then
                    GetGrid01().CellBackColor(row, col) = Drawing.SystemColors.Window
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds a request whose fields come from the form's current control values and from two reads
    ''' of one table filtered by key; itemCode is copied unchanged.
    ''' </summary>
    Private Function BuildItemRecord(ByVal key As String, ByVal itemCode As String) As FiscalItemRules.RecordRequest
        Dim record As FiscalItemRules.RecordRequest
        'DADOS DO ITEM
        record.IsNew = True
        record.ItemCode = itemCode
        record.Category = GetInputTextBox7().Text

        ' HasFlagA is True only when InputTextBox11, trimmed and upper-cased, equals the cached
        ' string exactly.
        record.HasFlagA = (UCase(Trim(GetInputTextBox11().Text)) = StringResources.GetCachedString(1276974306))

        record.HasFlagB = GetActiveCheckBox2().Checked

        'HORAS
        record.Kind = FiscalItemRules.LookupKind(Val(GetVisualTextBox01().Text))

        ' IsValid comes from FiscalItemRules.IsCodeAvailable, using VisualTextBox03's text and
        ' VisualTextBox02's numeric value (0 when not numeric).
        record.IsValid = FiscalItemRules.IsCodeAvailable(GetVisualTextBox03().Text, Val(GetVisualTextBox02().Text))

        record.FlagC = False

        'PONTUACAO
        record.Value = NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277138841), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Replace(key, "'", "''") & StringResources.GetCachedString(1276645316), False))

        ' Value and Sequence are read with the same table and filter built around key. Single
        ' quotes in key are doubled, so O'Neil becomes O''Neil inside the quoted literal. Value is
        ' parsed with ValEx and Sequence with ValInt.
        record.Sequence = NORRARA.Numeros.ValInt(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650324), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Replace(key, "'", "''") & StringResources.GetCachedString(1276645316), False))

        ' The checks are ordered: an enabled feature yields 1 even when the sub-mode is also on,
        ' the sub-mode alone yields 2, and neither yields 3.
        If FiscalItemRules.IsFeatureEnabled() Then
            record.Spare = 1

        ElseIf FiscalItemRules.IsSubModeEnabled() Then
            record.Spare = 2

        Else
            record.Spare = 3
        End If

        Return record

    End Function

    ''' <summary>
    ''' Reacts to a changed cell by recomputing the cells that depend on it. The call (-1, -1) only
    ''' recalculates totals, because the later row &gt;= 0 test then fails.
    ''' </summary>
    Private Sub ProcessRowChange(ByVal row As Integer, ByVal col As Integer, ByVal flag As Boolean)
        Dim groupCode As String, itemCode As String, level As Short, itemRecords As NORRARA.Dados.Recordset, extraRecords As NORRARA.Dados.Recordset
        Dim itemValue As Double, hasPrevious As Boolean

        groupCode = String.Empty

        itemCode = String.Empty

        If (row = -1) And (col = -1) Then
            Call RecalculateTotals()
        End If

        If row >= 0 Then

            If row >= GetGrid01().Rows Then
                'QUANDO NAO TEM LINHA ADICIONADA
                If Not GetGrid01().CellBackColor(row, 8).Equals(Drawing.SystemColors.Window) Then
                    GetGrid01().CellBackColor(row, 8) = Drawing.SystemColors.Window
                End If

            Else
                ' Redraw and readiness are switched off while many cells are written, and are
                ' restored in reverse order at the end of this branch.
                Dim redraw As Boolean = GetGrid01().AutoRedraw
                GetGrid01().AutoRedraw = False
                Dim ready As Boolean = GetGrid01().IsReady
                GetGrid01().IsReady = False

                Dim found As Boolean, rowKind As Double

                Select Case col
                    'ITEM
                    Case 1

                        ' A change in column 1 only refreshes the row's state and clears
                        ' DisparandoPontos; dependent columns are left for RefreshRowState.
                        Call RefreshRowState(row)

                        DisparandoPontos = False

                    'CURSO
                    Case 2

                        itemCode = GetGrid01().TextMatrix(row, 2)

                        ' The column-14 code belongs to the previous item, so it is cleared
                        ' whenever the item changes.
                        GetGrid01().SetValue(row, 14, String.Empty)

                        rowKind = Val(GetGrid01().TextMatrix(row, 1))

                        DisparandoPontos = False

                        ' For type 0, the item code is split into two special cached codes and a
                        ' general database lookup. Types other than 0 and 1 skip straight to the
                        ' recursive call at the end.
                        If rowKind = 0 Then

                            ' FindRowCode is given groupCode and level, which FormatValue,
                            ' ComputeItemValue, ResolveRecordKind and LoadRowLimits then use.
                            Call FindRowCode(row, groupCode, level)

                            ' For the first special code, the descriptive columns are cleared,
                            ' column 6 gets fixed text, column 16 is formatted, and column 19
                            ' shows the computed value with two decimals.
                            If itemCode = StringResources.GetCachedString(1277117186) Then
                                GetGrid01().SetValue(row, 4, String.Empty)
                                GetGrid01().SetValue(row, 5, String.Empty)
                                GetGrid01().SetValue(row, 6, StringResources.GetCachedString(1276964347))
                                GetGrid01().SetValue(row, 8, String.Empty)

                                GetGrid01().SetValue(row, 7, String.Empty)
                                GetGrid01().SetValue(row, 13, String.Empty)

                                GetGrid01().SetValue(row, 11, String.Empty)
                                GetGrid01().SetValue(row, 16, FormatValue(itemCode, groupCode, level, True, GetGrid01().TextMatrix(row, 11)))
                                itemValue = ComputeItemValue(itemCode, groupCode, level, GetGrid01().TextMatrix(row, 11))
                                GetGrid01().SetValue(row, 19, ReportHelper.FormatTwoDecimalsMasked(itemValue, String.Empty))

                                ' With column 16 blank and CheckBox2 unchecked, the description
                                ' depends only on the value: for example, 0 gives Exempt and 12.5
                                ' gives Standard. With CheckBox2 checked, the blank code itself is
                                ' parsed.
                                If Trim(GetGrid01().TextMatrix(row, 16)) = String.Empty Then
                                    If GetActiveCheckBox2().Checked Then
                                        GetGrid01().SetValue(row, 17, FiscalItemRules.GetCodeDescription(FiscalItemRules.ParseCode(GetGrid01().TextMatrix(row, 16), GetActiveCheckBox2().Checked)))

                                    Else
                                        GetGrid01().SetValue(row, 17, FiscalItemRules.GetCodeDescription(If(itemValue > 0, DocumentCode.Standard, DocumentCode.Exempt)))
                                    End If
                                Else
                                    GetGrid01().SetValue(row, 17, FiscalItemRules.GetCodeDescription(FiscalItemRules.ParseCode(GetGrid01().TextMatrix(row, 16), GetActiveCheckBox2().Checked)))
                                End If

                                GetGrid01().SetValue(row, 27, FiscalItemRules.GetKindDescription(FiscalItemRules.ResolveRecordKind(groupCode, level, String.Empty)))

                                Call LoadRowLimits(row, itemCode, groupCode, level)

                            ElseIf itemCode = StringResources.GetCachedString(1277117206) Then

                                ' For the second special code, the row is treated as exempt:
                                ' column 19 is 0 and the kind is always Exempt.
                                GetGrid01().SetValue(row, 4, String.Empty)
                                GetGrid01().SetValue(row, 5, String.Empty)
                                GetGrid01().SetValue(row, 6, StringResources.GetCachedString(1276894417))
                                GetGrid01().SetValue(row, 8, String.Empty)
                                GetGrid01().SetValue(row, 7, String.Empty)
                                GetGrid01().SetValue(row, 13, String.Empty)

                                GetGrid01().SetValue(row, 11, String.Empty)

                                GetGrid01().SetValue(row, 16, FormatValue(itemCode, groupCode, level, True, GetGrid01().TextMatrix(row, 11)))
                                GetGrid01().SetValue(row, 19, 0)

                                ' Column 16 gets a default only when it is blank, and not when
                                ' CheckBox2 is checked and the group equals either of two cached
                                ' codes. The checkbox state chooses which default is used.
                                If (Trim(GetGrid01().TextMatrix(row, 16)) = String.Empty) AndAlso Not (GetActiveCheckBox2().Checked And ((groupCode = StringResources.GetCachedString(1277130777)) Or (groupCode = StringResources.GetCachedString(1277130852)))) Then
                                    If (GetActiveCheckBox2().Checked) Then
                                        GetGrid01().SetValue(row, 16, StringResources.GetCachedString(1277137793))

                                    Else
                                        GetGrid01().SetValue(row, 16, StringResources.GetCachedString(1277137807))

                                    End If

                                End If

                                GetGrid01().SetValue(row, 17, FiscalItemRules.GetCodeDescription(FiscalItemRules.ParseCode(GetGrid01().TextMatrix(row, 16), GetActiveCheckBox2().Checked)))
                                GetGrid01().SetValue(row, 27, FiscalItemRules.GetKindDescription(RecordKind.Exempt))

                                GetGrid01().SetValue(row, 22, String.Empty)

                                ' This kind of row never keeps a column-22 value or a checked
                                ' column 21.
                                GetGrid01().CellChecked(row, 21) = False
                            Else

                                ' For any other code, the item is searched by its quoted code with
                                ' quotes doubled; it counts as found when TBExecutaSql returns
                                ' more than 0.
                                found = (AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277161013) & Replace(itemCode, "'", "''") & StringResources.GetCachedString(1276645316), itemRecords, String.Empty, True, String.Empty, False) > 0)

                                If found Then

                                    ' Column 4 becomes editable and, with columns 5, 6 and 11, is
                                    ' filled from the found record.
                                    GetGrid01().CellReadOnly(row, 4) = False
                                    GetGrid01().SetValue(row, 4, itemRecords.Value(StringResources.GetCachedString(1276650351)))
                                    GetGrid01().SetValue(row, 5, itemRecords.Value(StringResources.GetCachedString(1276648922)))
                                    GetGrid01().SetValue(row, 6, itemRecords.Value(StringResources.GetCachedString(1276843879)))

                                    GetGrid01().SetValue(row, 11, itemRecords.Value(StringResources.GetCachedString(1276842564)))
                                    ' RecalculateRowValues runs after column 11 is set and before
                                    ' column 16 is formatted from column 11.
                                    Call RecalculateRowValues(row)

                                    GetGrid01().SetValue(row, 16, FormatValue(itemCode, groupCode, level, True, GetGrid01().TextMatrix(row, 11)))

                                    ' A second query, keyed by the item code and the numeric
                                    ' VisualTextBox01 value, supplies column 13; when it finds
                                    ' nothing, column 13 is cleared.
                                    found = (AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277137740) & Replace(itemCode, "'", "''") & StringResources.GetCachedString(1276645067) & Val(GetVisualTextBox01().Text), extraRecords, String.Empty, True, String.Empty, False) > 0)

                                    If found Then
                                        GetGrid01().SetValue(row, 13, extraRecords.Value(StringResources.GetCachedString(1276645010)))
                                    Else
                                        GetGrid01().SetValue(row, 13, String.Empty)
                                    End If

                                    itemValue = ComputeItemValue(itemCode, groupCode, level, GetGrid01().TextMatrix(row, 11))

                                    GetGrid01().SetValue(row, 19, ReportHelper.FormatTwoDecimalsMasked(itemValue, String.Empty))

                                    ' GetPreviousBalance both fills column 30 and, through
                                    ' hasPrevious, sets the checkbox in column 29.
                                    GetGrid01().SetValue(row, 30, FiscalItemRules.GetPreviousBalance(GetGrid01().TextMatrix(row, 11), groupCode, level, False, hasPrevious))

                                    GetGrid01().CellChecked(row, 29) = hasPrevious

                                    If (Val(itemRecords.Value(StringResources.GetCachedString(1276843665))) = StringResources.GetCachedString(1276648305)) And Not ((GetActiveCheckBox2().Checked) And ((groupCode = StringResources.GetCachedString(1277130777)) Or (groupCode = StringResources.GetCachedString(1277130852)))) Then

                                        If (GetActiveCheckBox2().Checked) Then
                                            GetGrid01().SetValue(row, 17, FiscalItemRules.GetCodeDescription(DocumentCode.ExemptRetained))

                                        Else
                                            GetGrid01().SetValue(row, 17, FiscalItemRules.GetCodeDescription(DocumentCode.Exempt))

                                        End If

                                        GetGrid01().SetValue(row, 27, FiscalItemRules.GetKindDescription(RecordKind.Exempt))

                                    Else
                                        GetGrid01().SetValue(row, 17, FiscalItemRules.GetCodeDescription(FiscalItemRules.ParseCode(GetGrid01().TextMatrix(row, 16), GetActiveCheckBox2().Checked)))

                                        GetGrid01().SetValue(row, 27, FiscalItemRules.GetKindDescription(FiscalItemRules.ResolveRecordKind(groupCode, level, itemRecords.Value(StringResources.GetCachedString(1276842564)))))

                                    End If
                                    ' Column 32 is checked only when the record's field parses to
                                    ' exactly 1.
                                    GetGrid01().CellChecked(row, 32) = ((Val(itemRecords.Value(StringResources.GetCachedString(1276843162))) = 1))

                                    Call LoadRowLimits(row, itemCode, groupCode, level)

                                    ' Column 7 gets a default when the record's field is 0 and
                                    ' column 7 parses to 0 or less, which includes an empty cell.
                                    If (Val(itemRecords.Value(StringResources.GetCachedString(1276843665))) = 0) And (NORRARA.Numeros.ValEx(GetGrid01().TextMatrix(row, 7))) <= 0 Then
                                        GetGrid01().SetValue(row, 7, StringResources.GetCachedString(1276651315))

                                    End If

                                Else
                                    ' For an unknown code, the dependent columns are blanked, but
                                    ' column 7 keeps its value.
                                    GetGrid01().SetValue(row, 4, String.Empty)

                                    GetGrid01().SetValue(row, 5, String.Empty)
                                    GetGrid01().SetValue(row, 6, String.Empty)
                                    GetGrid01().SetValue(row, 8, String.Empty)

                                    GetGrid01().SetValue(row, 13, String.Empty)

                                    GetGrid01().SetValue(row, 11, String.Empty)
                                    GetGrid01().SetValue(row, 16, String.Empty)

                                    GetGrid01().SetValue(row, 22, String.Empty)
                                    GetGrid01().SetValue(row, 17, String.Empty)
                                    GetGrid01().SetValue(row, 27, String.Empty)

                                End If

                            End If

                            ' The recordsets are released before RefreshRowState runs on the row.
                            itemRecords = Nothing

                            extraRecords = Nothing
                            Call RefreshRowState(row)

                        ElseIf rowKind = 1 Then
                            'TREINAMENTO
                            found = (AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277137039) & Replace(itemCode, "'", "''") & StringResources.GetCachedString(1277137148), itemRecords, String.Empty, True, String.Empty, False) > 0)

                            ' For type 1, only column 4 is filled from the query, and then the
                            ' whole grid is recalculated rather than just this row.
                            If found Then
                                GetGrid01().SetValue(row, 4, itemRecords.Value(StringResources.GetCachedString(1276650351)))

                            Else
                                GetGrid01().SetValue(row, 4, String.Empty)

                            End If
                            Call RecalculateGrid()

                        End If
                        ' Recursing with column 7 recalculates totals for every row type. The
                        ' inner call saves and restores redraw as False, and this outer call
                        ' restores the original setting.
                        Call ProcessRowChange(row, 7, False)

                    'SITUACAO
                    Case 11
                        ' A change in column 11 reloads limits, the previous balance (column 30,
                        ' checkbox in column 29) and the kind description from the row's current
                        ' group and level.
                        itemCode = GetGrid01().TextMatrix(row, 2)
                        Call FindRowCode(row, groupCode, level)

                        Call LoadRowLimits(row, itemCode, groupCode, level)

                        GetGrid01().SetValue(row, 30, FiscalItemRules.GetPreviousBalance(GetGrid01().TextMatrix(row, 11), groupCode, level, False, hasPrevious))

                        GetGrid01().CellChecked(row, 29) = hasPrevious

                        GetGrid01().SetValue(row, 27, FiscalItemRules.GetKindDescription(FiscalItemRules.ResolveRecordKind(groupCode, level, GetGrid01().TextMatrix(row, 11))))

                        ' Only this column sets DisparandoPontos to True before totals are
                        ' recalculated; the other branches clear it.
                        DisparandoPontos = True

                        Call RecalculateTotals()

                    Case 10

                        DisparandoPontos = False

                        Call RecalculateTotals()

                    Case 8
                        ' The price check applies only to type 0. The cell turns yellow only when
                        ' both the entered and the expected unit price are above 0 and differ. For
                        ' example, 12.5 entered against 10 gives yellow, while an expected price
                        ' of 0 never flags.
                        If Val(GetGrid01().TextMatrix(row, 1)) = 0 Then
                            itemCode = GetGrid01().TextMatrix(row, 2)

                            Dim mismatch As Boolean = False, entered As Double
                            entered = NORRARA.Numeros.ValEx(GetGrid01().TextMatrix(row, 8))

                            If (entered > 0) Then
                                Dim expected As Double

                                expected = AccountingRules.GetUnitPrice(itemCode, Val(GetVisualTextBox01().Text))

                                If expected > 0 Then
                                    mismatch = (entered <> expected)
                                End If
                            End If

                            If (mismatch) Then
                                If Not GetGrid01().CellBackColor(row, 8).Equals(Drawing.Color.Yellow) Then
                                    GetGrid01().CellBackColor(row, 8) = Drawing.Color.Yellow
                                End If

                            Else
                                If Not GetGrid01().CellBackColor(row, 8).Equals(Drawing.SystemColors.Window) Then
                                    GetGrid01().CellBackColor(row, 8) = Drawing.SystemColors.Window
                                End If
                            End If

                            Call RecalculateTotals()

                        End If

                    ' Each remaining listed column only triggers a totals recalculation; columns
                    ' not listed change nothing beyond the redraw save and restore.
                    Case 9

                        Call RecalculateTotals()

                    Case 7

                        Call RecalculateTotals()

                    Case 19

                        Call RecalculateTotals()

                    Case 30
                        Call RecalculateTotals()

                    Case 29
                        Call RecalculateTotals()

                    Case 32
                        Call RecalculateTotals()

                    Case 21
                        Call RecalculateTotals()

                    Case 22
                        Call RecalculateTotals()

                    Case 16
                        Call RecalculateTotals()

                    Case 23
                        Call RecalculateTotals()

                    Case 24
                        Call RecalculateTotals()

                End Select

                GetGrid01().IsReady = ready
                GetGrid01().AutoRedraw = redraw

            End If

        End If

    End Sub

End Class
