' Builds three client reports from the form's filter controls and passes each finished query
' either to the shared print preview form or to _reportSender. Each print routine builds a
' criteria string from text boxes, combo boxes and a check box. It also uses the helpers
' BuildPeriodCriteria, BuildDateFilter and BuildKindCriteria, and normalizes the result through
' the session database's MontaCriteriosSql. That criteria text goes into several query segments
' joined by one shared separator string, followed by an ordering clause that takes the checked
' column names from ResultListView. PrintReport can first let the user pick rows in a selection
' dialog, and it registers FillRecordsetColumn to fill one column of the returned recordset. The
' _isLoaded flag decides whether output goes to the preview form or to _reportSender.
Imports NORRARA
Imports NORRARA.Dados

Partial Public NotInheritable Class ReportForm3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the detailed report query, narrowed by rows the user picks when no minimum value is
    ''' typed, and sends it to preview or to _reportSender. Any exception while building or
    ''' configuring is shown through Geral.ExibeErros, and nothing is printed.
    ''' </summary>
    Private Sub PrintReport()
        Try
            ' Starts from the name filter. Each optional fragment below is added only when its
            ' control holds a value. The period, combo and kind fragments are always added, so an
            ' untouched form still yields those pieces plus the name filter.
            Dim criteria As String = BuildNameFilterSql(True)

            ' Text values have each single quote doubled before they are embedded, so O'Neil
            ' becomes O''Neil inside the literal. Numeric boxes go through Val, so "12abc"
            ' contributes 12, while blank or non-numeric text gives 0 and drops that filter. The
            ' remarks text is wrapped on both sides by the database-specific CarLike token.
            criteria &= If(RemarksTextBox.Text <> String.Empty, StringResources.GetCachedString(1276560575) + AppSession.GetDatabase().CarLike + Replace(RemarksTextBox.Text, "'", "''") + AppSession.GetDatabase().CarLike + StringResources.GetCachedString(1276645316), String.Empty) _
                    & If(Val(MinValueTextBox.Text) <> 0, StringResources.GetCachedString(1276560619) & Val(MinValueTextBox.Text), String.Empty) _
                    & BuildCheckedItemsText() _
                    & If(Val(SupplierTextBox.Text) <> 0, StringResources.GetCachedString(1276560588) & Val(SupplierTextBox.Text), String.Empty) _
                    & If(Trim(ReferenceTextBox.Text) <> String.Empty, StringResources.GetCachedString(1276560434) + Replace(Trim(ReferenceTextBox.Text), "'", "''") + StringResources.GetCachedString(1276645316), String.Empty) _
                    & If(Val(MaxValueTextBox.Text) <> 0, StringResources.GetCachedString(1276560404) & Val(MaxValueTextBox.Text), String.Empty) _
                    & BuildPeriodCriteria() _
                    & BuildComboFilter(StringResources.GetCachedString(1276708845))

            ' When ActiveCheckBox is checked, this adds a fragment with the literal 1 and both
            ' issue dates, each formatted by CDataDB for the current database. The end date is
            ' written before the start date. BuildKindCriteria is added whether or not the box is
            ' checked.
            criteria &= If(ActiveCheckBox.Checked, StringResources.GetCachedString(1276560505) + 1.ToString + StringResources.GetCachedString(1276545843) + AppSession.GetDatabase().CDataDB(IssueEndDatePicker.Value) + StringResources.GetCachedString(1276560760) + AppSession.GetDatabase().CDataDB(IssueStartDatePicker.Value) + StringResources.GetCachedString(1276560045), String.Empty) _
                    & BuildKindCriteria()

            ' The situation combo adds nothing when its text equals the sentinel string that the
            ' type and status combos also compare against. The values 3 and 5 each map to a fixed
            ' fragment. Any other value is appended as a number; for example, text "2 - x" gives
            ' Val 2.
            If SituationComboBox.Text <> StringResources.GetCachedString(1276644933) Then
                If Val(SituationComboBox.Text) = 3 Then
                    criteria &= StringResources.GetCachedString(1276560001)
                ElseIf Val(SituationComboBox.Text) = 5 Then
                    criteria &= StringResources.GetCachedString(1276559923)
                Else
                    criteria &= StringResources.GetCachedString(1276559977) & Val(SituationComboBox.Text)
                End If
            End If

            ' The type filter has two levels. The first sentinel suppresses it entirely. Otherwise
            ' a fixed fragment is always added, and the numeric type plus the shared separator
            ' follow only when the text also differs from a second sentinel.
            If Trim(TypeComboBox.Text) <> StringResources.GetCachedString(1276644933) Then
                criteria &= StringResources.GetCachedString(1276574802)
                If Trim(TypeComboBox.Text) <> StringResources.GetCachedString(1276561204) Then
                    criteria &= StringResources.GetCachedString(1276575060) & Val(TypeComboBox.Text) & StringResources.GetCachedString(1276644595)
                End If
            End If

            ' MontaCriteriosSql receives all fragments as one string, and its result replaces
            ' criteria. The selected-code list appended later in this routine does not pass
            ' through this step.
            criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria)

            Dim selectedCodes As String
            ' The selection dialog runs only when MinValueTextBox gives 0 through Val. When a
            ' minimum is typed, that filter is already in criteria and the user is not asked to
            ' pick rows.
            If Val(MinValueTextBox.Text) = 0 Then

                selectedCodes = String.Empty
                ' The dialog is initialized and hidden before its query and layout are set, so it
                ' is configured while invisible and appears only at ShowDialog.
                Dim selector As New Visual.Telas.frmSelecionar
                selector.Initialize()
                selector.Hide()

                ' The session database is held in a local, handed to PassarSQL, and then written
                ' back to the session with SetDatabase after the dialog has received it.
                Dim database As BaseDadosX = AppSession.GetDatabase()
                ' The dialog's query includes the EnderecoService key for delivery-type client
                ' records and the normalized criteria, so the offered rows follow the same filters
                ' as the report.
                selector.PassarSQL(database, StringResources.GetCachedString(1276574624) + EnderecoService.BuildKeyString(StringResources.GetCachedString(1276565155), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Entrega) + StringResources.GetCachedString(1276574558) + criteria + StringResources.GetCachedString(1276573914))
                AppSession.SetDatabase(database)
                selector.ConfiguraForm(StringResources.GetCachedString(1276573712), StringResources.GetCachedString(1276573807))

                selector.ShowDialog(Me)

                ' If the user cancels, the dialog is disposed and the routine exits before any
                ' query is built, so nothing is printed.
                If selector.Ok = False Then
                    selector.Dispose()
                    selector = Nothing
                    Exit Sub
                End If

                ' Collects column 1 of each checked row as a number, separated by a cached
                ' delimiter. Checked rows with codes 12 and 40 first give "12" and then "12" +
                ' delimiter + "40". Non-numeric cells become 0 through Val.
                For row As Integer = 0 To selector.TotalLinhas - 1
                    If selector.LinhaMarcada(row) Then
                        selectedCodes &= If(selectedCodes = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & Val(selector.DadosSelecao(row, 1))
                    End If
                Next

                ' The list is wrapped in its prefix and suffix and appended only when at least one
                ' row was checked. With none checked, criteria stays as the dialog received it.
                If selectedCodes <> String.Empty Then
                    selectedCodes = StringResources.GetCachedString(1276574105) + selectedCodes + StringResources.GetCachedString(1276574151)
                    criteria &= selectedCodes
                End If

                ' The dialog is disposed on this path too, whether or not any codes were
                ' collected.
                selector.Dispose()
                selector = Nothing

            End If

            ' The order clause always begins with a fixed leading part. The names of checked
            ' ResultListView items follow after a delimiter only when at least one is checked;
            ' otherwise no trailing delimiter is added.
            Dim orderClause As String = FormStateHelpers.JoinCheckedItemNames(ResultListView, False, String.Empty)
            orderClause = StringResources.GetCachedString(1276574157) & If(orderClause <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & orderClause

            Dim sql As String = StringResources.GetCachedString(1276574053)
            ' Today's date is formatted four times by CDataDB into one expression. That expression
            ' is reused in each of the three segments below, so they all work from the same date
            ' text.
            Dim dateExpression As String = StringResources.GetCachedString(1276577731) + AppSession.GetDatabase().CDataDB(Today.ToString) + StringResources.GetCachedString(1276577584) + AppSession.GetDatabase().CDataDB(Today.ToString) + StringResources.GetCachedString(1276576951) + AppSession.GetDatabase().CDataDB(Today.ToString) + StringResources.GetCachedString(1276576790) + AppSession.GetDatabase().CDataDB(Today.ToString) + StringResources.GetCachedString(1276577264)
            sql &= StringResources.GetCachedString(1276577231) + dateExpression + StringResources.GetCachedString(1276576364)

            ' The first segment's condition part includes the delivery-type client address key
            ' followed by criteria, which now also carries any selected codes.
            sql &= StringResources.GetCachedString(1276575888) + EnderecoService.BuildKeyString(StringResources.GetCachedString(1276565155), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Entrega) + StringResources.GetCachedString(1276574558) + criteria
            ' The same separator string joins the segments here and in the other two report
            ' routines. Each segment repeats the address key and criteria, so every segment is
            ' filtered the same way.
            sql &= StringResources.GetCachedString(1276776033)
            sql &= StringResources.GetCachedString(1276576170) + dateExpression + StringResources.GetCachedString(1276576108) + EnderecoService.BuildKeyString(StringResources.GetCachedString(1276565155), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Entrega) + StringResources.GetCachedString(1276574558) + criteria + StringResources.GetCachedString(1276579346)
            sql &= StringResources.GetCachedString(1276776033)
            sql &= StringResources.GetCachedString(1276579757) + dateExpression + StringResources.GetCachedString(1276579645) + EnderecoService.BuildKeyString(StringResources.GetCachedString(1276565155), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Entrega) + StringResources.GetCachedString(1276574558) + criteria
            ' The shared separator comes before the order clause, which applies to the combined
            ' result of all segments.
            sql &= StringResources.GetCachedString(1276644595) + orderClause

            ' When _isLoaded is set, the shared PrintPreviewForm is configured with
            ' FillRecordsetColumn as its callback. Otherwise _reportSender.Fill receives the same
            ' query, format array and callback.
            If _isLoaded = True Then
                ' The format array has a fixed layout: a run of repeated cached format strings and
                ' three distinct ones; six "@" masks of 60, 15, 15, 50, 15 and 50 characters, each
                ' with a cached suffix; two entries built with ReportHelper.BuildDelimiterText;
                ' and plain 10- and 30-character masks. The else branch repeats this array
                ' exactly, so a change must be made in both places.
                AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276578863), sql, {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276579234), StringResources.GetCachedString(1276216808),
                                                         New String("@"c, 60) + StringResources.GetCachedString(1276641638),
                                                         New String("@"c, 15) + StringResources.GetCachedString(1276641638),
                                                         New String("@"c, 15) + StringResources.GetCachedString(1276641638),
                                                         New String("@"c, 50) + StringResources.GetCachedString(1276641638),
                                                         New String("@"c, 15) + StringResources.GetCachedString(1276641638),
                                                         New String("@"c, 50) + StringResources.GetCachedString(1276641638),
                                                         StringResources.GetCachedString(1276643175), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), New String("@"c, 10), New String("@"c, 30)}, String.Empty, -1, False, False, True, 0S, -1, AddressOf FillRecordsetColumn, String.Empty, String.Empty)
            Else
                ' This branch uses a different report name string from the preview branch, but the
                ' same array and callback.
                _reportSender.Fill(StringResources.GetCachedString(1276579248), sql, {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276579234), StringResources.GetCachedString(1276216808),
                                                  New String("@"c, 60) + StringResources.GetCachedString(1276641638),
                                                  New String("@"c, 15) + StringResources.GetCachedString(1276641638),
                                                  New String("@"c, 15) + StringResources.GetCachedString(1276641638),
                                                  New String("@"c, 50) + StringResources.GetCachedString(1276641638),
                                                  New String("@"c, 15) + StringResources.GetCachedString(1276641638),
                                                  New String("@"c, 50) + StringResources.GetCachedString(1276641638),
                                                  StringResources.GetCachedString(1276643175), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), New String("@"c, 10), New String("@"c, 30)}, True, True, AddressOf FillRecordsetColumn)
            End If

        Catch ex As Exception
            ' Errors are reported and swallowed, so the caller gets no signal that printing
            ' failed.
            Geral.ExibeErros(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Called with the report recordset as sender. For each row with a usable key and code, it runs
    ''' a lookup by code and key, and then a second lookup for every match. It writes the distinct
    ''' numeric values found into one column, separated by the shared separator.
    ''' </summary>
    Private Sub FillRecordsetColumn(sender As Object, e As EventArgs)

        ' Any other sender, including Nothing, makes the call do nothing.
        If sender IsNot Nothing AndAlso TypeOf sender Is Recordset Then

            Dim records As Recordset = CType(sender, Recordset)
            ' The target column index is looked up once by name and reused for every SetValue in
            ' the loop.
            Dim columnIndex As Short = records.FieldIndex(StringResources.GetCachedString(1276579108))

            ' The recordset is rewound so every row is visited, whatever its position on arrival.
            records.MoveFirst()

            Do While records.EOF = False

                Dim key As String = records.Value(StringResources.GetCachedString(1276579124))
                ' Numeros.ValExStr normalizes the code field to a numeric string before it is
                ' compared with the sentinel and embedded in the lookup.
                Dim code As String = Numeros.ValExStr(records.Value(StringResources.GetCachedString(1276823479)))

                ' Rows with an empty key or the sentinel code are skipped, and their target column
                ' keeps whatever value it already had.
                If key <> String.Empty AndAlso code <> StringResources.GetCachedString(1276648305) Then

                    Dim matches As Recordset = Nothing
                    Dim values As String = String.Empty

                    ' TBExecutaSql fills matches and returns a count, and the loop runs only for a
                    ' positive count. The key has its quotes doubled because it goes inside a
                    ' literal.
                    If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276579133) + code + StringResources.GetCachedString(1277079172) + Replace(key, "'", "''") + StringResources.GetCachedString(1276645316), matches) > 0 Then
                        Do While matches.EOF = False

                            Dim details As Recordset = Nothing

                            ' The second lookup is keyed by the match's integer field and its
                            ' quote-escaped string field. As with the first, only a positive count
                            ' is iterated.
                            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276579149) + matches.ValueInteger(StringResources.GetCachedString(1276372918)).ToString + StringResources.GetCachedString(1276578315) + Replace(matches.ValueStr(StringResources.GetCachedString(1276372903)), "'", "''") + StringResources.GetCachedString(1276578424), details) > 0 Then
                                Do While details.EOF = False
                                    ' Each item is the separator followed by a number, so values
                                    ' grows as a separator-led list.
                                    Dim item As String = StringResources.GetCachedString(1276644595) & Val(details.Value(StringResources.GetCachedString(1276685207)))

                                    ' The duplicate test appends a separator to both sides so one
                                    ' number cannot match a longer one. For example, with values =
                                    ' sep7, item sep7 is found in sep7sep and skipped. Item sep70
                                    ' is not found in sep7sep, so it is added.
                                    If (values & StringResources.GetCachedString(1276644595)).Contains(item & StringResources.GetCachedString(1276644595)) = False Then
                                        values &= item
                                    End If

                                    details.MoveNext()
                                Loop
                            End If

                            ' The details and matches references are cleared after each use, and
                            ' each pass of the loop assigns a fresh one.
                            details = Nothing

                            matches.MoveNext()
                        Loop
                    End If

                    matches = Nothing
                    ' Trim removes only leading and trailing spaces. A row whose lookups found
                    ' nothing gets an empty string, which overwrites its previous value.
                    records.SetValue(columnIndex, Trim(values))
                End If

                records.MoveNext()
            Loop

            ' The recordset is rewound again so its consumer reads from the first row.
            records.MoveFirst()
        End If
    End Sub

    ''' <summary>
    ''' Summary variant. It uses the same criteria as PrintReport except the type filter, and it has
    ''' no selection dialog. Its three segments carry no date expression, its order clause has a
    ''' different leading part, its format array is shorter, and it passes no recordset callback.
    ''' </summary>
    Private Sub PrintSummaryReport2()

        Try

            ' The name filter goes first here, as in PrintReport, so fragments follow the same
            ' order as that routine.
            Dim criteria As String = BuildNameFilterSql(True)

            criteria &= If(RemarksTextBox.Text <> String.Empty, StringResources.GetCachedString(1276560575) + AppSession.GetDatabase().CarLike + Replace(RemarksTextBox.Text, "'", "''") + AppSession.GetDatabase().CarLike + StringResources.GetCachedString(1276645316), String.Empty) _
                    & If(Val(MinValueTextBox.Text) <> 0, StringResources.GetCachedString(1276560619) & Val(MinValueTextBox.Text), String.Empty) _
                    & BuildCheckedItemsText() _
                    & If(Val(SupplierTextBox.Text) <> 0, StringResources.GetCachedString(1276560588) & Val(SupplierTextBox.Text), String.Empty) _
                    & If(Trim(ReferenceTextBox.Text) <> String.Empty, StringResources.GetCachedString(1276560434) + Replace(Trim(ReferenceTextBox.Text), "'", "''") + StringResources.GetCachedString(1276645316), String.Empty) _
                    & If(Val(MaxValueTextBox.Text) <> 0, StringResources.GetCachedString(1276560404) & Val(MaxValueTextBox.Text), String.Empty) _
                    & BuildPeriodCriteria() _
                    & BuildComboFilter(StringResources.GetCachedString(1276708845))

            ' The active-only fragment here uses a different middle string from PrintReport's; the
            ' daily report uses the same one as this routine.
            criteria &= If(ActiveCheckBox.Checked, StringResources.GetCachedString(1276560505) + 1.ToString + StringResources.GetCachedString(1276560647) + AppSession.GetDatabase().CDataDB(IssueEndDatePicker.Value) + StringResources.GetCachedString(1276560760) + AppSession.GetDatabase().CDataDB(IssueStartDatePicker.Value) + StringResources.GetCachedString(1276560045), String.Empty) _
                    & BuildKindCriteria()

            If SituationComboBox.Text <> StringResources.GetCachedString(1276644933) Then
                If Val(SituationComboBox.Text) = 3 Then
                    criteria &= StringResources.GetCachedString(1276560001)
                ElseIf Val(SituationComboBox.Text) = 5 Then
                    criteria &= StringResources.GetCachedString(1276559923)
                Else
                    criteria &= StringResources.GetCachedString(1276559977) & Val(SituationComboBox.Text)
                End If
            End If

            ' Normalization happens once, and criteria is then embedded unchanged in all three
            ' segments.
            criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria)

            Dim checkedNames As String = FormStateHelpers.JoinCheckedItemNames(ResultListView, False, String.Empty)
            ' The order clause starts with a different fixed leading part from the detailed
            ' report, followed by any checked ResultListView names.
            Dim orderClause As String = StringResources.GetCachedString(1276578393) & If(checkedNames <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & checkedNames

            ' Each segment inserts the delivery-type client address key and criteria, joined by a
            ' cached string that differs from the one used in PrintReport.
            Dim sql As String = StringResources.GetCachedString(1276578749) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276565155), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Entrega) & StringResources.GetCachedString(1276645201) & criteria
            sql &= StringResources.GetCachedString(1276776033)
            sql &= StringResources.GetCachedString(1276578300) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276565155), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Entrega) & StringResources.GetCachedString(1276645201) & criteria & StringResources.GetCachedString(1276579346)
            sql &= StringResources.GetCachedString(1276776033)
            sql &= StringResources.GetCachedString(1276581475) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276565155), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Entrega) & StringResources.GetCachedString(1276645201) & criteria

            sql &= StringResources.GetCachedString(1276644595) & orderClause

            ' Both branches use the same report name and the same format array: four repeated
            ' cached strings, two distinct ones, six "@" masks with suffixes, one cached entry and
            ' two delimiter entries. Keep the two copies identical.
            If _isLoaded = True Then
                AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276581720), sql, {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276562931),
                                                         New String("@"c, 60) + StringResources.GetCachedString(1276641638),
                                                         New String("@"c, 15) + StringResources.GetCachedString(1276641638),
                                                         New String("@"c, 15) + StringResources.GetCachedString(1276641638),
                                                         New String("@"c, 50) + StringResources.GetCachedString(1276641638),
                                                         New String("@"c, 15) + StringResources.GetCachedString(1276641638),
                                                         New String("@"c, 50) + StringResources.GetCachedString(1276641638),
                                                         StringResources.GetCachedString(1276643175), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True)}, String.Empty, -1, False, False, True, 0S, -1, Nothing, String.Empty, String.Empty)
            Else
                _reportSender.Fill(StringResources.GetCachedString(1276581720), sql, {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276562931),
                                                  New String("@"c, 60) + StringResources.GetCachedString(1276641638),
                                                  New String("@"c, 15) + StringResources.GetCachedString(1276641638),
                                                  New String("@"c, 15) + StringResources.GetCachedString(1276641638),
                                                  New String("@"c, 50) + StringResources.GetCachedString(1276641638),
                                                  New String("@"c, 15) + StringResources.GetCachedString(1276641638),
                                                  New String("@"c, 50) + StringResources.GetCachedString(1276641638),
                                                  StringResources.GetCachedString(1276643175), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True)}, True, True, Nothing)
            End If

        Catch ex As Exception
            ' Errors are shown and swallowed, as in the other routines.
            Geral.ExibeErros(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the first date range from ValueCombo with the first pair of pickers. When
    ''' OperatorCombo shows the same text, the second range is ignored. Otherwise the second range,
    ''' from the second pickers, is appended and the pair is wrapped again in the shared separator.
    ''' </summary>
    Private Function BuildPeriodCriteria() As String

        Dim result As String = BuildDateFilter(ValueCombo.SelectedIndex, StartDatePicker.Value, EndDatePicker.Value)

        If ValueCombo.Text = OperatorCombo.Text Then
            Return result
        Else
            result &= BuildDateFilter(OperatorCombo.SelectedIndex, StartDatePicker2.Value, EndDatePicker2.Value)
            Return StringResources.GetCachedString(1276644595) & result & StringResources.GetCachedString(1276644595)
        End If

    End Function

    ''' <summary>
    ''' Kinds 0 and 1 each build a range from startDate to endDate with their own fragment strings.
    ''' Kind 2 ignores startDate and uses endDate six times across three fragments. Any other kind,
    ''' including -1 when no combo entry is selected, leaves filter empty.
    ''' </summary>
    Private Shared Function BuildDateFilter(kind As Integer, startDate As Date, endDate As Date) As String
        Dim filter As String = String.Empty

        Select Case kind
            Case 0
                filter = StringResources.GetCachedString(1276581012) + AppSession.GetDatabase().CDataDB(startDate) + StringResources.GetCachedString(1276581118) + AppSession.GetDatabase().CDataDB(endDate)
            Case 1
                filter = StringResources.GetCachedString(1276580896) + AppSession.GetDatabase().CDataDB(startDate) + StringResources.GetCachedString(1276580869) + AppSession.GetDatabase().CDataDB(endDate)
            Case 2
                filter = StringResources.GetCachedString(1276580974) + AppSession.GetDatabase().CDataDB(endDate) + StringResources.GetCachedString(1276580945)
                filter &= StringResources.GetCachedString(1276581356) + AppSession.GetDatabase().CDataDB(endDate) + StringResources.GetCachedString(1276580945)
                filter &= StringResources.GetCachedString(1276581334) + AppSession.GetDatabase().CDataDB(endDate) + StringResources.GetCachedString(1276581176) + AppSession.GetDatabase().CDataDB(endDate) + StringResources.GetCachedString(1276581203) + AppSession.GetDatabase().CDataDB(endDate) + StringResources.GetCachedString(1276581176) + AppSession.GetDatabase().CDataDB(endDate) + StringResources.GetCachedString(1276580539)
        End Select

        ' The result is always wrapped in the shared separator, so even an empty filter returns
        ' two separators.
        Return StringResources.GetCachedString(1276644595) + filter + StringResources.GetCachedString(1276644595)
    End Function

    ''' <summary>
    ''' Maps the status combo to a fragment. The values 3, 5, 7, 4 and 6 each get a fixed string,
    ''' and any other value is appended as a number. The sentinel text adds nothing.
    ''' </summary>
    Private Function BuildKindCriteria() As String
        Dim criteria As String = String.Empty

        If StatusComboBox.Text <> StringResources.GetCachedString(1276644933) Then
            If Val(StatusComboBox.Text) = 3 Then
                criteria &= StringResources.GetCachedString(1276580486)
            ElseIf Val(StatusComboBox.Text) = 5 Then
                criteria &= StringResources.GetCachedString(1276580572)
            ElseIf Val(StatusComboBox.Text) = 7 Then
                criteria &= StringResources.GetCachedString(1276580364)
            ElseIf Val(StatusComboBox.Text) = 4 Then
                criteria &= StringResources.GetCachedString(1276580444)
            ElseIf Val(StatusComboBox.Text) = 6 Then
                criteria &= StringResources.GetCachedString(1276580823)
            Else
                criteria &= StringResources.GetCachedString(1276580707) & Val(StatusComboBox.Text)
            End If
        End If

        ' Wrapping happens even when criteria is empty, matching BuildDateFilter, so callers
        ' always receive at least two separators.
        Return StringResources.GetCachedString(1276644595) + criteria + StringResources.GetCachedString(1276644595)
    End Function

    ''' <summary>
    ''' Daily variant with no selection dialog. Here the name filter comes after the kind criteria
    ''' and is built with False, and a fragment fixed to today's date is added. The title carries
    ''' today's date formatted by Formatacao.CDataBrasil.
    ''' </summary>
    Private Sub PrintDailyReport()

        Try

            ' Unlike the other two routines, criteria starts with the remarks fragment rather than
            ' the name filter.
            Dim criteria As String = If(RemarksTextBox.Text <> String.Empty, StringResources.GetCachedString(1276560575) + AppSession.GetDatabase().CarLike + Replace(RemarksTextBox.Text, "'", "''") + AppSession.GetDatabase().CarLike + StringResources.GetCachedString(1276645316), String.Empty) _
                    & If(Val(MinValueTextBox.Text) <> 0, StringResources.GetCachedString(1276560619) & Val(MinValueTextBox.Text), String.Empty) _
                    & BuildCheckedItemsText() _
                    & If(Val(SupplierTextBox.Text) <> 0, StringResources.GetCachedString(1276560588) & Val(SupplierTextBox.Text), String.Empty) _
                    & If(Trim(ReferenceTextBox.Text) <> String.Empty, StringResources.GetCachedString(1276560434) + Replace(Trim(ReferenceTextBox.Text), "'", "''") + StringResources.GetCachedString(1276645316), String.Empty) _
                    & If(Val(MaxValueTextBox.Text) <> 0, StringResources.GetCachedString(1276560404) & Val(MaxValueTextBox.Text), String.Empty) _
                    & BuildPeriodCriteria() _
                    & BuildComboFilter(StringResources.GetCachedString(1276708845))

            criteria &= If(ActiveCheckBox.Checked, StringResources.GetCachedString(1276560505) + 1.ToString + StringResources.GetCachedString(1276560647) + AppSession.GetDatabase().CDataDB(IssueEndDatePicker.Value) + StringResources.GetCachedString(1276560760) + AppSession.GetDatabase().CDataDB(IssueStartDatePicker.Value) + StringResources.GetCachedString(1276560045), String.Empty)

            criteria &= BuildKindCriteria()

            ' The name filter follows the shared separator, and BuildNameFilterSql receives False
            ' here instead of the True used by the other reports.
            criteria &= StringResources.GetCachedString(1276644595) + BuildNameFilterSql(False)

            ' Today's date is formatted by CDataDB and placed between two fixed strings, which
            ' restricts this report to the current day.
            criteria &= StringResources.GetCachedString(1276580685) + AppSession.GetDatabase().CDataDB(Today.ToString) + StringResources.GetCachedString(1276580079)

            If SituationComboBox.Text <> StringResources.GetCachedString(1276644933) Then
                If Val(SituationComboBox.Text) = 3 Then
                    criteria &= StringResources.GetCachedString(1276560001)
                ElseIf Val(SituationComboBox.Text) = 5 Then
                    criteria &= StringResources.GetCachedString(1276559923)
                Else
                    criteria &= StringResources.GetCachedString(1276559977) & Val(SituationComboBox.Text)
                End If
            End If

            ' MontaCriteriosSql normalizes the combined criteria before the query is built.
            criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria)

            Dim orderClause As String = FormStateHelpers.JoinCheckedItemNames(ResultListView, False, String.Empty)
            ' The order clause uses its own fixed leading part, followed by any checked
            ' ResultListView names after a delimiter.
            orderClause = StringResources.GetCachedString(1276551532) & If(orderClause <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & orderClause

            Dim sql As String = StringResources.GetCachedString(1276579897) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276565155), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Entrega) & StringResources.GetCachedString(1276645201) & criteria
            sql &= StringResources.GetCachedString(1276776033)
            ' The second segment embeds two CDataDB values obtained without an argument. It also
            ' includes the result of MontaCriteriosSql applied to criteria, whereas the first
            ' segment embeds criteria directly.
            sql &= StringResources.GetCachedString(1276568792) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276644857) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276583555) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276565155), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Entrega) & StringResources.GetCachedString(1276645201) & AppSession.GetDatabase().MontaCriteriosSql(criteria)
            sql &= StringResources.GetCachedString(1276644595) & orderClause

            If _isLoaded = True Then
                ' Both branches use the same dated title and the same eight-entry format array.
                ' That array is a cached set of strings, one delimiter entry and a 40-character
                ' "@" mask with its suffix.
                AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276583842) & Formatacao.CDataBrasil(Today, False, StringResources.GetCachedString(1276649005)), sql, {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276562931), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1277056400), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), New String("@"c, 40) + StringResources.GetCachedString(1276641638)}, String.Empty, -1, False, False, True, 0S, -1, Nothing, String.Empty, String.Empty)
            Else
                _reportSender.Fill(StringResources.GetCachedString(1276583842) & Formatacao.CDataBrasil(Today, False, StringResources.GetCachedString(1276649005)), sql, {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276562931), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1277056400), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), New String("@"c, 40) + StringResources.GetCachedString(1276641638)}, True, True, Nothing)
            End If

        Catch ex As Exception
            ' Exceptions are displayed and not rethrown.
            Geral.ExibeErros(ex)
        End Try
    End Sub

End Class
