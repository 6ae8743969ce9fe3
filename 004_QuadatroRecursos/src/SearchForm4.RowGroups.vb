' Keeps the rows of the GridColumns grid grouped and their derived values current, using column 1
' as a row type: 0 for item rows, 1 for header rows, and 2 for rows that travel with the item
' group above them. SortGroupRows and NormalizeRowGroups move item rows that fail a test, together
' with their trailing type-2 rows, toward the end of the grid. RecalcRowValues refreshes column 13
' from stored records, and SaveRecordEntry writes one record per reference in a list. The Compute
' functions total column 10 of the item rows into percentages and store side results in _totals.
' SortGroupRows clears _recalcEnabled, which RecalcRowValues checks before doing any work.
Imports NORRARA

Partial Public NotInheritable Class SearchForm4
    Inherits Form


#Region "Controle de Itens da Venda"


    ''' <summary>
    ''' Sets a cell's background to the system Control color when it is read-only and to the Window
    ''' color otherwise.
    ''' </summary>
    Private Sub ShadeCell(ByVal row As Integer, ByVal col As Integer, ByVal isReadOnly As Boolean)

        ' Column 4 is never shaded and keeps whatever color it already has.
        If col = 4 Then Return

        Dim cellColor As Drawing.Color

        If isReadOnly Then
            cellColor = Drawing.SystemColors.Control
        Else
            cellColor = Drawing.SystemColors.Window
        End If

        ' The color is assigned only when it differs, so calling this again on an already shaded
        ' cell changes nothing.
        If GridColumns.CellBackColor(row, col).Equals(cellColor) = False Then GridColumns.CellBackColor(row, col) = cellColor

    End Sub


    ''' <summary>
    ''' Deletes every row whose column 1 parses to 1, sorts the remaining rows on column 1, and then
    ''' shows an information message.
    ''' </summary>
    Private Sub RemoveZeroRowsAndSort()

        ' Walking from the last row to the first means that removing a row does not shift any
        ' index still waiting to be visited.
        For row As Integer = GridColumns.Rows - 1 To 0 Step -1
            If CShort(Val(GridColumns.TextMatrix(row, 1))) = 1 Then

                GridColumns.RemoveRow(row)
                Application.DoEvents()

            End If
        Next
        GridColumns.Sort(1, True)

        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277148428), MsgBoxStyle.Information, String.Empty)

    End Sub

    ''' <summary>
    ''' Moves item rows whose fiscal record is not both found and extended, along with the type-2
    ''' rows that follow them, toward the bottom of the grid. The grid is left untouched unless the
    ''' two kinds of rows are mixed and out of order.
    ''' </summary>
    Private Sub SortGroupRows()

        Dim hasComplete As Boolean
        Dim hasIncomplete As Boolean
        Dim inIncompleteGroup As Boolean
        Dim pendingCount As System.Int16
        Dim outOfOrder As Boolean
        Dim rowToMove As System.Int16
        Dim rowType As System.Int16
        Dim row As System.Int16
        Dim itemInfo As FiscalItemRules.ItemRecord

        itemInfo = New FiscalItemRules.ItemRecord

        hasComplete = False
        hasIncomplete = False
        pendingCount = 0
        outOfOrder = False
        inIncompleteGroup = False

        FiscalItemRules.LookupKind(Val(NotesTextBox.Text))

        ' In the first pass, rows are only classified. pendingCount ends up as the number of
        ' incomplete item rows plus the type-2 rows that trail them, which is the number of moves
        ' the second pass makes.
        For row = 0 To GridColumns.Rows - 1

            rowType = Val(GridColumns.TextMatrix(row, 1))

            If rowType = 0 Then

                Dim itemCode As String = GridColumns.TextMatrix(row, 2)

                Numeros.ValEx(GridColumns.TextMatrix(row, 53), Numeros.TiposNumerosValEx.Padrao)

                itemInfo.HasExtended = False
                itemInfo.Found = False

                If rowType = 0 Then
                    Dim request As FiscalItemRules.RecordRequest = BuildParams(itemCode, GridColumns.TextMatrix(row, 14))
                    FiscalItemRules.LoadRecordDetails(request, itemInfo)
                End If

                ' A complete row that comes right after an incomplete group means incomplete rows
                ' sit above complete ones. For example, types 0-incomplete, 2, 0-complete set
                ' outOfOrder at the third row.
                If (itemInfo.Found = True) And (itemInfo.HasExtended = True) Then
                    hasComplete = True
                    If (inIncompleteGroup = True) And (row > 0) Then
                        outOfOrder = True
                    End If
                    inIncompleteGroup = False
                Else
                    hasIncomplete = True

                    ' A second, separate incomplete group also counts as out of order, because the
                    ' incomplete rows are not yet contiguous.
                    If (pendingCount > 0) And Not (inIncompleteGroup = True) And (row > 0) Then
                        outOfOrder = True
                    End If
                    inIncompleteGroup = True

                    pendingCount = pendingCount + 1
                End If

            ElseIf (rowType = 2) And (inIncompleteGroup = True) Then
                ' A type-2 row counts only while it trails an incomplete item, so it is moved
                ' along with that item.
                pendingCount = pendingCount + 1
            End If

        Next

        ' Returns early when every item row is of one kind, or when the rows are already in the
        ' right order.
        If ((hasIncomplete = True) And (hasComplete = True)) = False Then
            Return
        ElseIf outOfOrder = False Then
            Return
        End If

        rowToMove = 0 ' Linha a ser movida
        inIncompleteGroup = False
        For row = 0 To GridColumns.Rows - 1

            If (inIncompleteGroup = True) And (rowToMove >= 0) Then
                ' Each move shifts the next row up into this index, so the loop revisits rowToMove
                ' instead of advancing; pendingCount, not the
                ' loop bound, ends the pass.
                row = rowToMove
            End If

            Numeros.ValEx(GridColumns.TextMatrix(row, 53), Numeros.TiposNumerosValEx.Padrao)

            itemInfo.HasExtended = False
            itemInfo.Found = False

            If Val(GridColumns.TextMatrix(row, 1)) = 0 Then
                Dim request As FiscalItemRules.RecordRequest = BuildParams(GridColumns.TextMatrix(row, 2), GridColumns.TextMatrix(row, 14))
                FiscalItemRules.LoadRecordDetails(request, itemInfo)
            End If

            ' A row is moved when it is an incomplete item row, or when it is a type-2 row
            ' directly after one that was just moved. A complete item row ends the current group.
            If ((Val(GridColumns.TextMatrix(row, 1)) = 0) Or ((Val(GridColumns.TextMatrix(row, 1)) = 2) And (inIncompleteGroup = True))) And ((itemInfo.Found = False) Or ((itemInfo.Found = True) And (itemInfo.HasExtended = False))) Then

                Dim moveRow As System.Int16
                ' MoveRowDown is called at each index from this row to the last, which carries the
                ' row's content down to the end of the grid.
                For moveRow = row To GridColumns.Rows - 1

                    GridColumns.Row = moveRow
                    GridColumns.MoveRowDown()

                    ' RecalcRowValues does nothing while this flag stays False, so each move here
                    ' turns off further recalculation.
                    _recalcEnabled = False

                Next

                ' Remembers this index because the rows below have shifted up into it and must be
                ' checked next.
                rowToMove = row
                inIncompleteGroup = True
                pendingCount = pendingCount - 1

            Else
                inIncompleteGroup = False
            End If

            ' Stops once every counted row has been moved. Example: one incomplete item plus one
            ' type-2 row gives pendingCount 2, so the pass stops after two moves.
            If pendingCount <= 0 Then Exit For

        Next

    End Sub

    ''' <summary>
    ''' Follows the same two-pass scheme as SortGroupRows, but the test is on the column 1 text
    ''' instead of a record lookup. When addHeader is True, it can also insert one header row.
    ''' </summary>
    Public Sub NormalizeRowGroups(ByVal addHeader As Boolean)

        Dim row As System.Int16
        Dim inGroup As Boolean
        Dim pendingCount As System.Int16
        Dim rowToMove As System.Int16
        Dim outOfOrder As Boolean
        Dim hasMarked As Boolean = False
        Dim hasUnmarked As Boolean = False

        pendingCount = 0
        outOfOrder = False
        inGroup = False

        For row = 0 To GridColumns.Rows - 1
            If Val(GridColumns.TextMatrix(row, 1)) = 0 Then

                ' Because & binds tighter than =, this compares the whole column 1 text with "0"
                ' followed by the cached suffix. A match counts as marked, and anything else
                ' counts as unmarked.
                If GridColumns.TextMatrix(row, 1) = 0 & StringResources.GetCachedString(1277147820) Then
                    hasMarked = True
                    If (inGroup = True) And (row > 0) Then
                        outOfOrder = True
                    End If
                    inGroup = False
                Else
                    hasUnmarked = True

                    If (pendingCount > 0) And Not (inGroup = True) And (row > 0) Then
                        outOfOrder = True
                    End If
                    inGroup = True

                    pendingCount = pendingCount + 1
                End If

            ElseIf (Val(GridColumns.TextMatrix(row, 1)) = 2) And (inGroup = True) Then
                pendingCount = pendingCount + 1
            End If
        Next


        ' Nothing is moved unless marked and unmarked rows are both present and the order check
        ' above failed.
        If ((hasUnmarked = True) And (hasMarked = True)) = False Then
            Return
        ElseIf outOfOrder = False Then
            Return
        End If

        rowToMove = 0 ' Linha a ser movida
        inGroup = False
        For row = 0 To GridColumns.Rows - 1

            ' Unlike SortGroupRows, this needs rowToMove above 0, so after a move at row 0 the
            ' loop simply advances.
            If (inGroup = True) And (rowToMove > 0) Then
                row = rowToMove
            End If

            ' And binds tighter than Or, so this reads as a column 1 suffix match, Or a type-2 row
            ' while inGroup is set. The suffix used here differs from the one in the first pass.
            If GridColumns.TextMatrix(row, 1) = 0 & StringResources.GetCachedString(1277147836) Or
                (Val(GridColumns.TextMatrix(row, 1)) = 2) And (inGroup = True) Then

                Dim moveRow As System.Int16
                For moveRow = row To GridColumns.Rows - 1

                    GridColumns.Row = moveRow
                    GridColumns.MoveRowDown()

                Next

                rowToMove = row
                inGroup = True
                pendingCount = pendingCount - 1

            Else
                inGroup = False
            End If

            If pendingCount <= 0 Then Exit For

        Next

        ' First looks for an existing type-1 row whose trimmed column 2 equals the header text, so
        ' the header is never added twice.
        If addHeader = True Then

            For row = 0 To GridColumns.Rows - 1
                If Val(GridColumns.TextMatrix(row, 1)) = 1 Then

                    If Trim(GridColumns.TextMatrix(row, 2)) = StringResources.GetCachedString(1277119019) Then
                        addHeader = False
                        Exit For
                    End If

                End If
            Next

            If addHeader = True Then

                ' Inserts the header above the first item row whose column 1 carries the second
                ' suffix, and then exits. No header is added if no such row exists.
                For row = 0 To GridColumns.Rows - 1
                    If Val(GridColumns.TextMatrix(row, 1)) = 0 Then
                        If GridColumns.TextMatrix(row, 1) = 0 & StringResources.GetCachedString(1277147836) Then

                            ' The new row takes this index, which pushes the matched item row down
                            ' by one.
                            GridColumns.InsertRow(row)
                            GridColumns.SetValue(row, 1, 1 & StringResources.GetCachedString(1277138863))

                            Application.DoEvents()

                            GridColumns.SetValue(row, 2, StringResources.GetCachedString(1277119019))
                            Exit Sub

                        End If
                    End If
                Next

            End If
        End If

    End Sub

    ''' <summary>
    ''' A negative startRow recalculates every row, and any other value recalculates only that row.
    ''' Each item row's column 13 is rebuilt from stored records or from AccountingRules.
    ''' </summary>
    Private Sub RecalcRowValues(ByVal startRow As Integer)

        Dim parts As String()
        Dim amount As Double

        If _recalcEnabled = True Then

            Dim lastRow, row As Integer
            Dim hasStored As Boolean
            Dim storedRefs As String
            Dim refs As String()
            Dim index As Integer

            ' A negative value is turned into the full range 0 to Rows-1.
            If startRow < 0 Then
                startRow = 0
                lastRow = GridColumns.Rows - 1
            Else
                lastRow = startRow
            End If

            For row = startRow To lastRow

                If Val(GridColumns.TextMatrix(row, 1)) = 0 Then

                    hasStored = False
                    storedRefs = Trim(GridColumns.TextMatrix(row, 17))

                    If storedRefs <> String.Empty Then

                        ' Column 17 holds a list of references. Each reference is split into two
                        ' parts, which are read as numbers.
                        refs = Split(storedRefs, StringResources.GetCachedString(1276644595))

                        For index = 0 To UBound(refs)
                            parts = Split(refs(index), StringResources.GetCachedString(1276649005))
                            ' Pads the array to two elements, so a reference with no second part
                            ' gives parts(1) = Nothing, and Val then returns 0.
                            ReDim Preserve parts(1)

                            If Val(parts(0)) <> 0 Then

                                ' Every reference with a nonzero first part triggers a database
                                ' read, and each read overwrites amount. With two valid
                                ' references, only the second value survives.
                                amount = Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277124808), StringResources.GetCachedString(1277014104), StringResources.GetCachedString(1276823411) & Val(parts(0)) & StringResources.GetCachedString(1276989803) & Val(parts(1)), False), Numeros.TiposNumerosValEx.Padrao)
                                hasStored = True

                            End If

                        Next

                    End If

                    ' When column 17 gives no usable reference, the amount is read through
                    ' AccountingRules from VisualTextBox3, the item code in column 2, the column
                    ' 11 value and NotesTextBox.
                    If hasStored = False Then

                        amount = AccountingRules.ReadStoredAmount(CInt(Val(VisualTextBox3.Text)), GridColumns.TextMatrix(row, 2), Numeros.ValEx(GridColumns.TextMatrix(row, 11), Numeros.TiposNumerosValEx.Padrao), CInt(Val(NotesTextBox.Text)))

                    End If

                    ' Writes only when the value changed, which avoids rewriting cells that are
                    ' already correct.
                    If amount <> Numeros.ValEx(GridColumns.TextMatrix(row, 13), Numeros.TiposNumerosValEx.Padrao) Then
                        GridColumns.SetValue(row, 13, amount)
                    End If

                Else
                    ' Rows that are not items get their column 13 cleared.
                    GridColumns.SetValue(row, 13, String.Empty)
                End If

            Next

            ' The percentages are refreshed once, after all the affected rows are updated.
            RefreshPercentages()

        End If

    End Sub


    ''' <summary>
    ''' Writes one database record for each reference in itemCodes. It returns False only when
    ''' recordKey is empty, and True otherwise, even when itemCodes is empty and nothing is written.
    ''' </summary>
    Private Function SaveRecordEntry(ByVal recordId As Integer, ByVal recordKind As String, ByVal recordKey As String, ByVal itemCodes As String, ByVal recordDate As Date, ByVal ownerId As Integer) As Boolean

        Dim items As Object
        Dim index As Integer

        If recordKey = String.Empty Then Return False

        If itemCodes <> String.Empty Then

            ' Wrapping the list in the separator on both sides adds an empty first and last
            ' element. For two codes this gives four elements and UBound 3, and the empty ends
            ' fail the nonzero check and are skipped.
            items = Split(StringResources.GetCachedString(1276644595) & itemCodes & StringResources.GetCachedString(1276644595), StringResources.GetCachedString(1276644595))

            ' The progress maximum is UBound(items), and the bar advances once per element,
            ' including the skipped empty ones.
            AppSession.ProgressPopup.Show(UBound(items), StringResources.GetCachedString(1277147788), String.Empty, True, True)

            Dim parts As Object

            For index = 0 To UBound(items)

                parts = Split(CStr(items(index)), StringResources.GetCachedString(1276649005))
                ReDim Preserve parts(1)

                ' References whose first part is zero or not numeric are skipped.
                If Val(parts(0)) <> 0 Then

                    ' Single quotes in recordKind and recordKey are doubled, so they cannot end
                    ' the quoted literal in the criteria. The second part is added to the criteria
                    ' only when it is above 0.
                    Dim criteria As String = StringResources.GetCachedString(1277125479) & recordId & StringResources.GetCachedString(1277125495) & Replace(recordKind, "'", "''") &
                                        StringResources.GetCachedString(1277147658) & Val(parts(0)) & If(Val(parts(1)) <= 0, String.Empty, StringResources.GetCachedString(1276989803) & Val(parts(1))) & StringResources.GetCachedString(1277147678) & ownerId &
                                        StringResources.GetCachedString(1276857679) & Replace(recordKey, "'", "''") & StringResources.GetCachedString(1276645316)

                    ' Passes seven field names and seven values in matching order, with criteria
                    ' as the condition used for the write.
                    AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276731380),
                        New String() {StringResources.GetCachedString(1277147857), StringResources.GetCachedString(1276989734), StringResources.GetCachedString(1277147682), StringResources.GetCachedString(1277147689), StringResources.GetCachedString(1277147704), StringResources.GetCachedString(1276684478), StringResources.GetCachedString(1276822729)},
                        New String() {CStr(Val(parts(0))), CStr(Val(parts(1))), CStr(ownerId), CStr(recordId), recordKind, recordKey, CStr(recordDate)},
                        criteria, False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), False, False, False, String.Empty, String.Empty)

                End If

                ' The popup advances and the UI message queue is drained on every element, skipped
                ' or not.
                AppSession.ProgressPopup.Update(-1, String.Empty, False)
                Application.DoEvents()

            Next

            AppSession.ProgressPopup.Hide(True)

        End If

        Return True

    End Function

    ''' <summary>
    ''' Builds a separator-joined list of distinct labels found for the grid's column 14 values.
    ''' includeInitial is only read, never changed.
    ''' </summary>
    Private Function BuildCarLabelList(ByVal initialLabel As String, ByRef includeInitial As Boolean) As String

        Dim row As Integer
        Dim labels As Collections.Generic.Dictionary(Of String, String)

        ' Keys are trimmed and lower-cased, so labels that differ only in case or surrounding
        ' spaces are kept once, with the first spelling winning.
        labels = New Collections.Generic.Dictionary(Of String, String)

        If includeInitial = True Then
            labels.Add(LCase(Trim(initialLabel)), Trim(initialLabel))
        End If

        Dim groupCode As String
        Dim slot As System.Int16
        Dim foundLabel As String
        Dim criteriaFilter As String
        Dim level As Integer
        Dim result As String

        ' The group code and level start from the form fields. Each type-1 row replaces the code
        ' with its column 2 text and resets the level to 0 for the rows below it.
        groupCode = GroupCodeTextBox.Text
        level = Val(AmountTextBox.Text)

        For row = 0 To GridColumns.Rows - 1

            If Val(GridColumns.TextMatrix(row, 1)) = 1 Then
                groupCode = GridColumns.TextMatrix(row, 2)
                level = 0
            End If

            If GridColumns.TextMatrix(row, 14) <> String.Empty Then

                slot = 1

                ' Tries slots 1 through 5 for each row that has a column 14 value, which means up
                ' to five reads per row.
                Do

                    criteriaFilter = StringResources.GetCachedString(1277147759) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276644595) _
                        & Replace(GridColumns.TextMatrix(row, 14), "'", "''") & StringResources.GetCachedString(1276644595) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1277147723)

                    ' Puts the current slot number in place of the placeholder in the filter, so
                    ' each slot queries its own column.
                    criteriaFilter = Replace(criteriaFilter, StringResources.GetCachedString(1277148083), CStr(slot), 1, -1, CompareMethod.Binary)

                    ' The field name is a cached prefix followed by the slot number. The criteria
                    ' combine the current group code, the level and the LIKE filter built around
                    ' column 14.
                    foundLabel = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277148088) & slot, StringResources.GetCachedString(1276712464),
                                StringResources.GetCachedString(1276648071) & Replace(groupCode, "'", "''") & StringResources.GetCachedString(1277086302) & level & criteriaFilter, False))

                    If foundLabel <> String.Empty Then
                        If Not labels.ContainsKey(LCase(Trim(foundLabel))) Then
                            labels.Add(LCase(Trim(foundLabel)), foundLabel)
                        End If
                    End If

                    slot = slot + 1
                Loop While slot <= 5

            End If

        Next row

        result = String.Empty

        If (labels IsNot Nothing) AndAlso (labels.Count > 0) Then

            For Each entry As String In labels.Values
                ' An entry is skipped if FindStr already finds it in the joined result, in
                ' addition to the key-based deduplication above.
                If Not NORRARA.Texto.FindStr(result, entry, False) Then
                    result = result & (If(result = String.Empty, String.Empty, StringResources.GetCachedString(1276644595)) & entry)
                End If
            Next

        End If

        Return Trim(result)

    End Function

    ''' <summary>
    ''' Returns the flagged share of column 10 item totals, plus extra charges, as a percentage of
    ''' baseAmount. It also sets secondaryPercent and adds it to _totals.Value21.
    ''' </summary>
    Private Function ComputeRevenuePercent(ByVal baseAmount As Double, ByVal secondaryBase As Double, ByRef secondaryPercent As Double) As Double

        Dim flaggedTotal As Double
        Dim enabledTotal As Double
        Dim extras As Double
        Dim row As Integer
        Dim level As Integer
        Dim result As Double

        ' secondaryPercent and _totals.Value21 are cleared first, so they read 0 when baseAmount
        ' is zero or negative.
        secondaryPercent = 0
        _totals.Value21 = 0


        If baseAmount <= 0 Then
            result = 0

        Else

            flaggedTotal = 0
            enabledTotal = 0

            Dim amount As Double
            Dim parentCode As String

            ' Only item rows count. Each row's parent code and level come from FindParentCode and
            ' decide which totals it joins, so a row can join both.
            For row = 0 To GridColumns.Rows - 1

                If Val(GridColumns.TextMatrix(row, 1)) = 0 Then

                    amount = Numeros.ValEx(GridColumns.TextMatrix(row, 10), Numeros.TiposNumerosValEx.Padrao)
                    parentCode = String.Empty
                    level = 0
                    FindParentCode(row, parentCode, level)

                    If AccountingRules.ResolveFlagValue(parentCode, level, False) Then
                        flaggedTotal = flaggedTotal + amount
                    End If

                    If AccountingRules.IsFlagEnabled(parentCode, level) Then
                        enabledTotal = enabledTotal + amount
                    End If


                End If

            Next

            ' When VisualTextBox9 holds a positive value, both totals go through CalculaPercentual
            ' with it before the extras are added.
            If Numeros.ValEx(VisualTextBox9.Text, Numeros.TiposNumerosValEx.Padrao) > 0 Then
                flaggedTotal = Numeros.CalculaPercentual(flaggedTotal, Numeros.ValEx(VisualTextBox9.Text, Numeros.TiposNumerosValEx.Padrao), True, False)
                If enabledTotal > 0 Then
                    enabledTotal = Numeros.CalculaPercentual(enabledTotal, Numeros.ValEx(VisualTextBox9.Text, Numeros.TiposNumerosValEx.Padrao), True, False)
                End If
            End If

            extras = Numeros.ValEx(ExtraChargeTextBox.Text, Numeros.TiposNumerosValEx.Padrao) +
                Numeros.ValEx(VisualTextBox12.Text, Numeros.TiposNumerosValEx.Padrao) +
                Numeros.ValEx(VisualTextBox13.Text, Numeros.TiposNumerosValEx.Padrao)

            ' Extras are added only to a total that is already positive, so charges alone never
            ' produce a nonzero percentage. A flaggedTotal of 0 with extras of 50 stays 0.
            If flaggedTotal > 0 Then flaggedTotal = flaggedTotal + extras

            ' secondaryPercent is computed only when some row is enabled, and otherwise it stays
            ' 0.
            If enabledTotal > 0 Then

                enabledTotal = enabledTotal + extras
                secondaryPercent = Numeros.CalculaPercentual(enabledTotal, secondaryBase, False, False)

                _totals.Value21 = _totals.Value21 + secondaryPercent

            End If

            ' The function result is the flagged total expressed against baseAmount.
            flaggedTotal = Numeros.CalculaPercentual(flaggedTotal, baseAmount, False, False)

            result = flaggedTotal

        End If

        Return result

    End Function

    ''' <summary>
    ''' Returns the column 42 sum of the flagged item rows. secondaryPercent comes from the eligible
    ''' rows, and _totals.Value19 comes from the enabled rows only.
    ''' </summary>
    Private Function ComputeSecondaryPercent(ByVal baseAmount As Double, ByVal secondaryBase As Double, ByRef secondaryPercent As Double) As Double

        Dim eligibleTotal As Double
        Dim enabledTotal As Double
        Dim rowValue As Double
        Dim row As Integer

        Dim flaggedTotal As Double
        Dim commissionTotal As Double
        Dim parentCode As String = String.Empty
        Dim result As Double = 0
        Dim level As Short
        secondaryPercent = 0
        flaggedTotal = 0
        commissionTotal = 0
        eligibleTotal = 0
        enabledTotal = 0
        _totals.Value19 = 0

        If Not (baseAmount <= 0) Then

            Dim isEnabled As Boolean

            For row = 0 To GridColumns.Rows - 1

                If Val(GridColumns.TextMatrix(row, 1)) = 0 Then

                    rowValue = Numeros.ValEx(GridColumns.TextMatrix(row, 10), Numeros.TiposNumerosValEx.Padrao)
                    FindParentCode(row, parentCode, level)

                    ' A flagged row adds its column 42 value to the returned total and its column
                    ' 10 value to flaggedTotal.
                    If AccountingRules.ResolveFlagValue(parentCode, level, False) Then
                        flaggedTotal = flaggedTotal + rowValue
                        commissionTotal = commissionTotal + Numeros.ValEx(GridColumns.TextMatrix(row, 42), Numeros.TiposNumerosValEx.Padrao)
                    End If

                    isEnabled = AccountingRules.IsFlagEnabled(parentCode, level)

                    ' A row is eligible when its parent is enabled, or when HasEnabledFlag accepts
                    ' it for its column 14 value. Only the first case also adds to enabledTotal.
                    If isEnabled OrElse AccountingRules.HasEnabledFlag(parentCode, level, GridColumns.TextMatrix(row, 14)) Then

                        eligibleTotal = eligibleTotal + rowValue

                        If isEnabled Then
                            enabledTotal = enabledTotal + rowValue
                        End If
                    End If

                End If

            Next

            If Numeros.ValEx(VisualTextBox9.Text, Numeros.TiposNumerosValEx.Padrao) > 0 Then

                flaggedTotal = Numeros.CalculaPercentual(flaggedTotal, Numeros.ValEx(VisualTextBox9.Text, Numeros.TiposNumerosValEx.Padrao), True, False)

                If eligibleTotal > 0 Then
                    eligibleTotal = Numeros.CalculaPercentual(eligibleTotal, Numeros.ValEx(VisualTextBox9.Text, Numeros.TiposNumerosValEx.Padrao), True, False)
                End If

                If enabledTotal > 0 Then
                    enabledTotal = Numeros.CalculaPercentual(enabledTotal, Numeros.ValEx(VisualTextBox9.Text, Numeros.TiposNumerosValEx.Padrao), True, False)
                End If

            End If

            ' rowValue is reused here to hold the sum of the three extra-charge fields.
            rowValue = Numeros.ValEx(ExtraChargeTextBox.Text, Numeros.TiposNumerosValEx.Padrao) +
                Numeros.ValEx(VisualTextBox12.Text, Numeros.TiposNumerosValEx.Padrao) +
                Numeros.ValEx(VisualTextBox13.Text, Numeros.TiposNumerosValEx.Padrao)

            If rowValue > 0 Then flaggedTotal = flaggedTotal + rowValue

            If eligibleTotal > 0 Then

                eligibleTotal = eligibleTotal + rowValue
                ' Extras join a total only when that total is already positive, as in
                ' ComputeRevenuePercent.
                secondaryPercent = Numeros.CalculaPercentual(eligibleTotal, secondaryBase, False, False)

            End If

            If (enabledTotal > 0) Then

                enabledTotal = enabledTotal + rowValue
                _totals.Value19 = _totals.Value19 + Numeros.CalculaPercentual(enabledTotal, secondaryBase, False, False)

            End If

            ' The result is the raw column 42 sum, not a percentage, and it is 0 when baseAmount
            ' is zero or negative.
            result = commissionTotal

        End If

        Return result

    End Function

    ''' <summary>
    ''' Mirrors ComputeSecondaryPercent, but sums column 46 for the result and writes the
    ''' enabled-row percentage into _totals.Value20.
    ''' </summary>
    Private Function ComputeTertiaryPercent(ByVal baseAmount As Double, ByVal secondaryBase As Double, ByRef secondaryPercent As Double) As Double

        Dim eligibleTotal As Double
        Dim enabledTotal As Double
        Dim rowValue As Double
        Dim row As Integer
        Dim flaggedTotal As Double
        Dim commissionTotal As Double
        Dim parentCode As String = String.Empty
        Dim result As Double = 0
        Dim level As Short
        secondaryPercent = 0
        flaggedTotal = 0
        commissionTotal = 0
        eligibleTotal = 0
        enabledTotal = 0
        _totals.Value20 = 0

        If Not (baseAmount <= 0) Then

            Dim isEnabled As Boolean

            For row = 0 To GridColumns.Rows - 1
                If Val(GridColumns.TextMatrix(row, 1)) = 0 Then

                    rowValue = Numeros.ValEx(GridColumns.TextMatrix(row, 10), Numeros.TiposNumerosValEx.Padrao)
                    FindParentCode(row, parentCode, level)

                    If AccountingRules.ResolveFlagValue(parentCode, level, False) Then
                        flaggedTotal = flaggedTotal + rowValue
                        ' Column 46 here takes the place of column 42 in ComputeSecondaryPercent.
                        commissionTotal = commissionTotal + Numeros.ValEx(GridColumns.TextMatrix(row, 46), Numeros.TiposNumerosValEx.Padrao)
                    End If

                    isEnabled = AccountingRules.IsFlagEnabled(parentCode, level)

                    If isEnabled OrElse AccountingRules.HasEnabledFlag(parentCode, level, GridColumns.TextMatrix(row, 14)) Then

                        eligibleTotal = eligibleTotal + rowValue

                        If isEnabled Then enabledTotal = enabledTotal + rowValue

                    End If
                End If

            Next

            If Numeros.ValEx(VisualTextBox9.Text, Numeros.TiposNumerosValEx.Padrao) > 0 Then

                flaggedTotal = Numeros.CalculaPercentual(flaggedTotal, Numeros.ValEx(VisualTextBox9.Text, Numeros.TiposNumerosValEx.Padrao), True, False)

                If eligibleTotal > 0 Then eligibleTotal = Numeros.CalculaPercentual(eligibleTotal, Numeros.ValEx(VisualTextBox9.Text, Numeros.TiposNumerosValEx.Padrao), True, False)
                If enabledTotal > 0 Then enabledTotal = Numeros.CalculaPercentual(enabledTotal, Numeros.ValEx(VisualTextBox9.Text, Numeros.TiposNumerosValEx.Padrao), True, False)

            End If

            rowValue = Numeros.ValEx(ExtraChargeTextBox.Text, Numeros.TiposNumerosValEx.Padrao) +
                    Numeros.ValEx(VisualTextBox12.Text, Numeros.TiposNumerosValEx.Padrao) +
                    Numeros.ValEx(VisualTextBox13.Text, Numeros.TiposNumerosValEx.Padrao)

            If rowValue > 0 Then flaggedTotal = flaggedTotal + rowValue

            If eligibleTotal > 0 Then

                eligibleTotal = eligibleTotal + rowValue
                secondaryPercent = Numeros.CalculaPercentual(eligibleTotal, secondaryBase, False, False)

            End If

            If enabledTotal > 0 Then

                enabledTotal = enabledTotal + rowValue
                ' Adds to _totals.Value20, which was cleared at entry, so repeated calls do not
                ' pile up.
                _totals.Value20 = _totals.Value20 + Numeros.CalculaPercentual(enabledTotal, secondaryBase, False, False)

            End If

            result = commissionTotal

        End If

        Return result

    End Function

#End Region


End Class
