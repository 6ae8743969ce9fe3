' Builds a two-column summary grid for the record whose code is typed in the code text box, and
' handles three form events. LoadSummaryRows clears the grid and works through a fixed series of
' sections. Each section adds a row with a label and a placeholder value, runs one query over the
' history from GetHistoryStartDate onward, and replaces the placeholder only when the result
' qualifies. The event handlers share view state through SetViewState and the _dataChanged flag
' with the rest of the partial class. HandleTitleLoad fills the notes box from one table lookup
' keyed by the same code.
Imports NORRARA

Partial Public NotInheritable Class ReportGridForm2
    Inherits Form

    ''' <summary>
    ''' Row order in the grid follows the order of the sections below, so moving a section also
    ''' moves its row. Each section adds its row before querying, so a query that returns nothing
    ''' still leaves a labelled row holding the placeholder. The reasons section at the end is the
    ''' exception: it adds rows only for amounts above zero.
    ''' </summary>
    Private Sub LoadSummaryRows()
        ' Receives each query's result. It is read only after a positive return from TBExecutaSql.
        Dim recordset As NORRARA.Dados.Recordset = Nothing
        Dim rowIndex As Integer
        Dim database As NORRARA.Dados.BaseDadosX

        ' Without clearing first, loading again for a new code would append a second set of rows
        ' under the old ones.
        GetGridDetails().ClearRows()
        rowIndex = GetGridDetails().AddRow()
        GetGridDetails().SetValue(rowIndex, 0, StringResources.GetCachedString(1276474325))
        ' The first three rows start with this placeholder; the average rows further down start
        ' with a different one.
        GetGridDetails().SetValue(rowIndex, 1, StringResources.GetCachedString(1276864486))

        '== Quantidade realizados
        database = AppSession.GetDatabase()
        ' The code text goes through Val, so only its leading numeric part, as a number, is joined
        ' into the query text; non-numeric input becomes 0. The section is filled only when rows
        ' come back and the quantity field is above zero.
        If database.TBExecutaSql(StringResources.GetCachedString(1276474155) + GetHistoryStartDate(True) + StringResources.GetCachedString(1276190291) + CStr(Val(GetTextBoxCode().Text)) + StringResources.GetCachedString(1276473536), recordset, String.Empty, True, String.Empty, False) > 0 AndAlso _
            Numeros.Valor(recordset.Value(StringResources.GetCachedString(1276900229))) > 0 Then

            ' The suffix comes from a text field. When that field is empty and the integer field
            ' is positive, the suffix is built from that integer instead. For example, an empty
            ' text field and an integer of 12 give a fragment followed by "12".
            Dim suffix As String = recordset.ValueStr(StringResources.GetCachedString(1276650195))
            If recordset.ValueInteger(StringResources.GetCachedString(1276646528)) > 0 AndAlso suffix.Length = 0 Then
                suffix = StringResources.GetCachedString(1276473457) & CStr(recordset.ValueInteger(StringResources.GetCachedString(1276646528)))
            End If
            ' The separator fragment is added only when there is something to separate. When the
            ' text field is empty and the integer is zero, nothing follows the quantity.
            If Trim(suffix).Length > 0 Then
                suffix = StringResources.GetCachedString(1276473411) & suffix
            End If
            ' The value is a fragment, the formatted date, another fragment, the quantity
            ' formatted to two decimals, and the optional suffix.
            GetGridDetails().SetValue(rowIndex, 1, StringResources.GetCachedString(1276473438) & Formatacao.Formata(recordset.Value(StringResources.GetCachedString(1276822729)), Formatacao.FormatoDatas.Datas) & StringResources.GetCachedString(1276473764) & ReportHelper.FormatTwoDecimals(CStr(recordset.Value(StringResources.GetCachedString(1276900229))), String.Empty) & suffix)
        End If
        ' The variable is cleared before the next section reuses it.
        recordset = Nothing

        rowIndex = GetGridDetails().AddRow()
        GetGridDetails().SetValue(rowIndex, 0, StringResources.GetCachedString(1276473791))
        GetGridDetails().SetValue(rowIndex, 1, StringResources.GetCachedString(1276864486))

        '== Quantidade requisitada
        database = AppSession.GetDatabase()
        ' Has the same shape and guard as the first section but uses different query fragments;
        ' the suffix logic below is repeated unchanged.
        If database.TBExecutaSql(StringResources.GetCachedString(1276473743) + GetHistoryStartDate(True) + StringResources.GetCachedString(1276190291) + CStr(Val(GetTextBoxCode().Text)) + StringResources.GetCachedString(1276477092), recordset, String.Empty, True, String.Empty, False) > 0 AndAlso _
            Numeros.Valor(recordset.Value(StringResources.GetCachedString(1276900229))) > 0 Then

            Dim suffix As String = recordset.ValueStr(StringResources.GetCachedString(1276650195))
            If recordset.ValueInteger(StringResources.GetCachedString(1276646528)) > 0 AndAlso suffix.Length = 0 Then
                suffix = StringResources.GetCachedString(1276473457) & CStr(recordset.ValueInteger(StringResources.GetCachedString(1276646528)))
            End If
            If Trim(suffix).Length > 0 Then
                suffix = StringResources.GetCachedString(1276473411) & suffix
            End If
            GetGridDetails().SetValue(rowIndex, 1, StringResources.GetCachedString(1276473438) & Formatacao.Formata(recordset.Value(StringResources.GetCachedString(1276822729)), Formatacao.FormatoDatas.Datas) & StringResources.GetCachedString(1276473764) & ReportHelper.FormatTwoDecimals(CStr(recordset.Value(StringResources.GetCachedString(1276900229))), String.Empty) & suffix)
        End If
        recordset = Nothing

        rowIndex = GetGridDetails().AddRow()
        GetGridDetails().SetValue(rowIndex, 0, StringResources.GetCachedString(1276477145))
        GetGridDetails().SetValue(rowIndex, 1, StringResources.GetCachedString(1276864486))

        '== Quantidade entregues
        database = AppSession.GetDatabase()
        ' The only condition is a positive return and a result object; there is no quantity check.
        ' This section walks every returned row instead of reading a single aggregate.
        If database.TBExecutaSql(StringResources.GetCachedString(1276476987) + GetHistoryStartDate(True) + StringResources.GetCachedString(1277052218) + CStr(Val(GetTextBoxCode().Text)) + StringResources.GetCachedString(1276477017), recordset, String.Empty, True, String.Empty, False) > 0 AndAlso Not (recordset Is Nothing) Then

            ' Holds the running day-gap figure described below. It stays 0 until a second row with
            ' a valid previous date has been seen.
            Dim aDiaGrupo As Integer = 0
            Dim gapMeasured As Boolean = False
            Dim quantityTotal As Integer = 0
            Dim previousDate As String = String.Empty

            Do While Not (recordset.EOF)

                ' The first row only records its date. Gaps are measured only while previousDate
                ' holds a value IsDate accepts, and previousDate is moved forward only in that
                ' branch.
                If previousDate = String.Empty Then
                    previousDate = Formatacao.Formata(recordset.Value(StringResources.GetCachedString(1276822729)))
                ElseIf IsDate(previousDate) Then
                    ' The first gap is taken as is; each later gap is averaged with the running
                    ' value, not with all gaps equally. For gaps of 4 then 2 days: 4, then
                    ' (4+2)/2 = 3. CInt rounds halves to even, so 1.5 becomes 2 and 2.5 becomes 2.
                    Dim dayGap As Long = DateDiff(DateInterval.Day, CDate(previousDate), CDate(Formatacao.Formata(recordset.Value(StringResources.GetCachedString(1276822729)))), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                    aDiaGrupo = If(gapMeasured, CInt((aDiaGrupo + dayGap) / 2), CInt(dayGap))
                    gapMeasured = True
                    previousDate = Formatacao.Formata(recordset.Value(StringResources.GetCachedString(1276822729)))
                End If
                ' Val returns a Double, and the sum is converted back into an Integer each time,
                ' which rounds half to even: 0 + 2.5 gives 2.
                quantityTotal += Val(recordset.Value(StringResources.GetCachedString(1276900229)))

                recordset.MoveNext()

            Loop

            ' When the result has a single row, or the averaged gap rounds to 0, the row keeps its
            ' placeholder even though quantities were summed.
            If aDiaGrupo > 0 Then
                ' When the gap is exactly 1 a single fixed fragment is used; otherwise the number
                ' sits between two fragments. After the total comes an extra fragment that is
                ' added only when the total exceeds 1.
                GetGridDetails().SetValue(rowIndex, 1, If(aDiaGrupo <= 0, StringResources.GetCachedString(1276864486), If(aDiaGrupo = 1, StringResources.GetCachedString(1276477408), StringResources.GetCachedString(1276477322) & CStr(aDiaGrupo) & StringResources.GetCachedString(1276477332))) & StringResources.GetCachedString(1276477428) & CStr(quantityTotal) & StringResources.GetCachedString(1277138696) & If(quantityTotal > 1, StringResources.GetCachedString(1277138711), String.Empty) & StringResources.GetCachedString(1276644587))
            End If

        End If
        recordset = Nothing

        rowIndex = GetGridDetails().AddRow()
        GetGridDetails().SetValue(rowIndex, 0, StringResources.GetCachedString(1276477381))
        GetGridDetails().SetValue(rowIndex, 1, StringResources.GetCachedString(1276477405))

        '== Média de entrega
        database = AppSession.GetDatabase()
        ' The query text ends with the numeric code and has no closing fragment. The row is filled
        ' only when the count field is above zero.
        If database.TBExecutaSql(StringResources.GetCachedString(1276477230) + GetHistoryStartDate(True) + StringResources.GetCachedString(1277052218) + CStr(Val(GetTextBoxCode().Text)), recordset, String.Empty, True, String.Empty, False) > 0 AndAlso _
            Val(recordset.Value(StringResources.GetCachedString(1276267185))) > 0 Then
            ' The count is followed by a fragment that appears only when the count exceeds 1, then
            ' the average formatted to two decimals. For example, a count of 1 leaves out the
            ' extra fragment, while a count of 3 includes it.
            GetGridDetails().SetValue(rowIndex, 1, CStr(Val(recordset.Value(StringResources.GetCachedString(1276267185)))) & StringResources.GetCachedString(1276476596) & If(Val(recordset.Value(StringResources.GetCachedString(1276267185))) <= 1, String.Empty, StringResources.GetCachedString(1276900323)) & StringResources.GetCachedString(1276476550) & ReportHelper.FormatTwoDecimals(CStr(Numeros.Valor(recordset.Value(StringResources.GetCachedString(1276900229)))), String.Empty))
        End If
        recordset = Nothing

        rowIndex = GetGridDetails().AddRow()
        GetGridDetails().SetValue(rowIndex, 0, StringResources.GetCachedString(1276476571))
        GetGridDetails().SetValue(rowIndex, 1, StringResources.GetCachedString(1276477405))

        '== Média de pendência
        database = AppSession.GetDatabase()
        ' Today's date, converted by the database's CDataDB, is part of the query text, so the
        ' result depends on the day the form is loaded.
        If database.TBExecutaSql(StringResources.GetCachedString(1276476659) + AppSession.GetDatabase().CDataDB(Today.ToString, True) + StringResources.GetCachedString(1276476839) + GetHistoryStartDate(True) + StringResources.GetCachedString(1277052218) + CStr(Val(GetTextBoxCode().Text)), recordset, String.Empty, True, String.Empty, False) > 0 AndAlso _
            Val(recordset.Value(StringResources.GetCachedString(1276267185))) > 0 Then
            ' The day count is the absolute difference between today and the result's date field,
            ' so a date three days before or after today both give 3. The Val(CStr(...)) round
            ' trip keeps the whole-day number.
            Dim days As Integer = CInt(Math.Abs(Val(CStr(DateDiff(DateInterval.Day, Today, recordset.ValueDate(StringResources.GetCachedString(1276476856)), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)))))
            ' Repeats the count/average pattern, then adds the day count. Its extra fragment is
            ' used only when days exceed 1, so 0 and 1 share the singular form.
            GetGridDetails().SetValue(rowIndex, 1, CStr(Val(recordset.Value(StringResources.GetCachedString(1276267185)))) & StringResources.GetCachedString(1276476596) & If(Val(recordset.Value(StringResources.GetCachedString(1276267185))) <= 1, String.Empty, StringResources.GetCachedString(1276900323)) & StringResources.GetCachedString(1276476550) & ReportHelper.FormatTwoDecimals(CStr(Numeros.Valor(recordset.Value(StringResources.GetCachedString(1276900229)))), String.Empty) & StringResources.GetCachedString(1276476814) & If(Val(recordset.Value(StringResources.GetCachedString(1276267185))) <= 1, String.Empty, StringResources.GetCachedString(1276476821)) & StringResources.GetCachedString(1276476902) & CStr(days) & StringResources.GetCachedString(1276476917) & If(days <= 1, String.Empty, StringResources.GetCachedString(1276900323)) & StringResources.GetCachedString(1276644587))
        End If
        recordset = Nothing

        rowIndex = GetGridDetails().AddRow()
        GetGridDetails().SetValue(rowIndex, 0, StringResources.GetCachedString(1276476864))
        GetGridDetails().SetValue(rowIndex, 1, StringResources.GetCachedString(1276477405))

        '== Média de aceitação participante
        database = AppSession.GetDatabase()
        ' This section and the two after it join the code to the query with a different fragment
        ' from the sections above.
        If database.TBExecutaSql(StringResources.GetCachedString(1276476884) + GetHistoryStartDate(True) + StringResources.GetCachedString(1277071588) + CStr(Val(GetTextBoxCode().Text)), recordset, String.Empty, True, String.Empty, False) > 0 AndAlso _
            Val(recordset.Value(StringResources.GetCachedString(1276267185))) > 0 Then
            GetGridDetails().SetValue(rowIndex, 1, CStr(Val(recordset.Value(StringResources.GetCachedString(1276267185)))) & StringResources.GetCachedString(1276476596) & If(Val(recordset.Value(StringResources.GetCachedString(1276267185))) <= 1, String.Empty, StringResources.GetCachedString(1276900323)) & StringResources.GetCachedString(1276476075) & ReportHelper.FormatTwoDecimals(CStr(Numeros.Valor(recordset.Value(StringResources.GetCachedString(1276900229)))), String.Empty))
        End If
        recordset = Nothing

        rowIndex = GetGridDetails().AddRow()
        GetGridDetails().SetValue(rowIndex, 0, StringResources.GetCachedString(1276476092))
        GetGridDetails().SetValue(rowIndex, 1, StringResources.GetCachedString(1276477405))

        '== Média de solicitação cancelamento
        database = AppSession.GetDatabase()
        If database.TBExecutaSql(StringResources.GetCachedString(1276476063) + GetHistoryStartDate(True) + StringResources.GetCachedString(1277071588) + CStr(Val(GetTextBoxCode().Text)), recordset, String.Empty, True, String.Empty, False) > 0 AndAlso _
            Val(recordset.Value(StringResources.GetCachedString(1276267185))) > 0 Then
            ' Unlike the pending section, the day figure is read straight from the result field
            ' rather than computed from today's date. CInt rounds any fraction half to even.
            Dim days As Integer = CInt(Val(recordset.Value(StringResources.GetCachedString(1276476856))))
            GetGridDetails().SetValue(rowIndex, 1, CStr(Val(recordset.Value(StringResources.GetCachedString(1276267185)))) & StringResources.GetCachedString(1276476596) & If(Val(recordset.Value(StringResources.GetCachedString(1276267185))) <= 1, String.Empty, StringResources.GetCachedString(1276900323)) & StringResources.GetCachedString(1276476294) & ReportHelper.FormatTwoDecimals(CStr(Numeros.Valor(recordset.Value(StringResources.GetCachedString(1276900229)))), String.Empty) & StringResources.GetCachedString(1276476814) & If(Val(recordset.Value(StringResources.GetCachedString(1276267185))) <= 1, String.Empty, StringResources.GetCachedString(1276476821)) & StringResources.GetCachedString(1276476317) & CStr(days) & StringResources.GetCachedString(1276476917) & If(days <= 1, String.Empty, StringResources.GetCachedString(1276900323)) & StringResources.GetCachedString(1276644587))
        End If
        recordset = Nothing

        rowIndex = GetGridDetails().AddRow()
        GetGridDetails().SetValue(rowIndex, 0, StringResources.GetCachedString(1276476406))
        GetGridDetails().SetValue(rowIndex, 1, StringResources.GetCachedString(1276477405))

        '== Média de aceitação cancelamento
        database = AppSession.GetDatabase()
        If database.TBExecutaSql(StringResources.GetCachedString(1276476373) + GetHistoryStartDate(True) + StringResources.GetCachedString(1277071588) + CStr(Val(GetTextBoxCode().Text)), recordset, String.Empty, True, String.Empty, False) > 0 AndAlso _
            Val(recordset.Value(StringResources.GetCachedString(1276267185))) > 0 Then
            ' Uses the same layout as the participant-acceptance row, including the same middle
            ' fragment.
            GetGridDetails().SetValue(rowIndex, 1, CStr(Val(recordset.Value(StringResources.GetCachedString(1276267185)))) & StringResources.GetCachedString(1276476596) & If(Val(recordset.Value(StringResources.GetCachedString(1276267185))) <= 1, String.Empty, StringResources.GetCachedString(1276900323)) & StringResources.GetCachedString(1276476075) & ReportHelper.FormatTwoDecimals(CStr(Numeros.Valor(recordset.Value(StringResources.GetCachedString(1276900229)))), String.Empty))
        End If
        recordset = Nothing

        '== Detalhamento das razões
        database = AppSession.GetDatabase()
        ' No header row is added here. If the query returns nothing or its count is zero, this
        ' section adds nothing to the grid.
        If database.TBExecutaSql(StringResources.GetCachedString(1276476245) + GetHistoryStartDate(True) + StringResources.GetCachedString(1277071588) + CStr(Val(GetTextBoxCode().Text)), recordset, String.Empty, True, String.Empty, False) > 0 AndAlso _
            Val(recordset.Value(StringResources.GetCachedString(1276267185))) > 0 Then
            Dim amountValue As Double

            ' Each amount is first formatted to two masked decimals and then parsed back as a
            ' decimal, so an amount that rounds to 0.00 counts as zero and adds no row.
            amountValue = Numeros.ValEx(ReportHelper.FormatTwoDecimalsMasked(CStr(recordset.Value(StringResources.GetCachedString(1276475831))), String.Empty), Numeros.TiposNumerosValEx.Decimal)
            If amountValue > 0 Then
                rowIndex = GetGridDetails().AddRow()
                GetGridDetails().SetValue(rowIndex, 0, StringResources.GetCachedString(1276475783))
                GetGridDetails().SetValue(rowIndex, 1, ReportHelper.FormatTwoDecimalsMasked(CStr(Numeros.Valor(recordset.Value(StringResources.GetCachedString(1276475831)))), String.Empty) & StringResources.GetCachedString(1276475891))
            End If

            ' Each of the four amounts follows the same pattern: parse it, and add a labelled row
            ' only when it is above zero.
            amountValue = Numeros.ValEx(ReportHelper.FormatTwoDecimalsMasked(CStr(recordset.Value(StringResources.GetCachedString(1276475847))), String.Empty), Numeros.TiposNumerosValEx.Decimal)
            If amountValue > 0 Then
                rowIndex = GetGridDetails().AddRow()
                GetGridDetails().SetValue(rowIndex, 0, StringResources.GetCachedString(1276475867))
                GetGridDetails().SetValue(rowIndex, 1, ReportHelper.FormatTwoDecimalsMasked(CStr(Numeros.Valor(recordset.Value(StringResources.GetCachedString(1276475847)))), String.Empty) & StringResources.GetCachedString(1276475891))
            End If

            amountValue = Numeros.ValEx(ReportHelper.FormatTwoDecimalsMasked(CStr(recordset.Value(StringResources.GetCachedString(1276475661))), String.Empty), Numeros.TiposNumerosValEx.Decimal)
            If amountValue > 0 Then
                rowIndex = GetGridDetails().AddRow()
                GetGridDetails().SetValue(rowIndex, 0, StringResources.GetCachedString(1276475751))
                GetGridDetails().SetValue(rowIndex, 1, ReportHelper.FormatTwoDecimalsMasked(CStr(Numeros.Valor(recordset.Value(StringResources.GetCachedString(1276475661)))), String.Empty) & StringResources.GetCachedString(1276475891))
            End If

            amountValue = Numeros.ValEx(ReportHelper.FormatTwoDecimalsMasked(CStr(recordset.Value(StringResources.GetCachedString(1276479142))), String.Empty), Numeros.TiposNumerosValEx.Decimal)
            If amountValue > 0 Then
                rowIndex = GetGridDetails().AddRow()
                GetGridDetails().SetValue(rowIndex, 0, StringResources.GetCachedString(1276479159))
                GetGridDetails().SetValue(rowIndex, 1, ReportHelper.FormatTwoDecimalsMasked(CStr(Numeros.Valor(recordset.Value(StringResources.GetCachedString(1276479142)))), String.Empty) & StringResources.GetCachedString(1276475891))
            End If

        End If
        ' The last section also clears the variable, so no result outlives the method.
        recordset = Nothing

    End Sub

    ''' <summary>
    ''' Any view change returns the form to its state with no pending dialog action.
    ''' </summary>
    Private Sub HandleViewChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        SetViewState(FormStateHelpers.DialogAction.None)
    End Sub

    ''' <summary>
    ''' Only sets the flag. Nothing in this file clears it, so once set it stays set until other
    ''' code in the class resets it.
    ''' </summary>
    Private Sub HandleDirtyChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        _dataChanged = True
    End Sub

    Private Sub HandleTitleLoad(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim fields() As String

        ' Reads several fields from one table row matched by the numeric code. The lines below
        ' read indexes 0 to 2, so the returned array must have at least three elements, or the
        ' indexing throws.
        fields = AppSession.GetDatabase().TBLerCampoTabelaEx(StringResources.GetCachedString(1276479230), StringResources.GetCachedString(1276646232), StringResources.GetCachedString(1277005263) & CStr(Val(GetTextBoxCode().Text)), False)

        Dim title As String = fields(0)
        Dim detail As String = fields(1)
        ' Val of an empty or non-numeric field is 0, so only a third field that parses to exactly
        ' 1 hides the detail.
        Dim hideDetail As Boolean = CInt(Val(fields(2))) = 1

        ' The detail is wrapped between two fragments and added after the title only when it is
        ' shown and not blank; otherwise the notes box holds just the title.
        GetTextBoxNotes().Text = title & If(hideDetail OrElse String.IsNullOrWhiteSpace(detail), String.Empty, StringResources.GetCachedString(1276644198) & detail & StringResources.GetCachedString(1276644207))

        ' Resetting the view state here keeps the form from showing a pending action after the
        ' title loads.
        SetViewState(FormStateHelpers.DialogAction.None)
    End Sub

End Class
