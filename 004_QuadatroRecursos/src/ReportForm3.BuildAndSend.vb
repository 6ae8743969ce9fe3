' Builds filter criteria from the form's text boxes, check boxes and branch combo box, then turns
' them into report SQL and sends it to either the print preview form or the report sender. Each of
' the three BuildAndSend methods follows the same order. First the raw criteria are assembled,
' then the database object's MontaCriteriosSql rewrites them. The result is embedded twice in the
' SQL, around a middle segment built from two CDataDB() calls, and a suffix built from the checked
' ResultListView items is appended. _isLoaded decides the destination, and any exception is routed
' to ExibeErros, so nothing is sent on failure. AppendUniqueItem separately adds a looked-up value
' to CodeTextBox unless it is already present.
Partial Public NotInheritable Class ReportForm3
    Inherits Form

#Region " Declarations "

#End Region

    ''' <summary>
    ''' Builds the main report. Unlike the other two builders, it puts a separator fragment before
    ''' BuildNameFilterSql(False), adds one more fixed fragment before the branch test, and puts
    ''' today's date in the title.
    ''' </summary>
    Private Sub BuildAndSendReport()

        ' Every step, including the lookups and the send, sits inside this Try, so a failure
        ' anywhere skips the send entirely.
        Try

            Dim criterios As String
            Dim sql As String

            ' Each clause is added only when its control holds a value: Remarks must be non-empty
            ' and Reference non-blank after Trim. Min, Supplier and Max must give a non-zero Val,
            ' so "abc" or "0" drops the clause while "15x" gives 15. Remarks is wrapped in CarLike
            ' on both sides. Single quotes in Remarks and Reference are doubled, so "O'Neil"
            ' becomes "O''Neil" inside the literal. The clause order is fixed and the other two
            ' builders repeat it verbatim.
            Dim crit As String = If(RemarksTextBox.Text <> String.Empty, StringResources.Lookup(1276560575) & AppSession.GetDatabase().CarLike & RemarksTextBox.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.Lookup(1276645316), String.Empty) & _
                    If(Val(MinValueTextBox.Text) <> 0, StringResources.Lookup(1276560619) & Val(MinValueTextBox.Text), String.Empty) & _
                    BuildCheckedItemsText() & _
                    If(Val(SupplierTextBox.Text) <> 0, StringResources.Lookup(1276560588) & Val(SupplierTextBox.Text), String.Empty) & _
                    If(Trim(ReferenceTextBox.Text) <> String.Empty, StringResources.Lookup(1276560434) & Trim(ReferenceTextBox.Text).Replace("'", "''") & StringResources.Lookup(1276645316), String.Empty) & _
                    If(Val(MaxValueTextBox.Text) <> 0, StringResources.Lookup(1276560404) & Val(MaxValueTextBox.Text), String.Empty) & _
                    BuildPeriodCriteria() & BuildComboFilter(StringResources.Lookup(1276708845))

            ' Only when ActiveCheckBox is checked, this adds a clause containing the literal 1 and
            ' both issue dates, end date first and start date second, each converted to text by
            ' CStr before CDataDB(..., True).
            crit &= If(ActiveCheckBox.Checked, StringResources.Lookup(1276560505) & 1 & StringResources.Lookup(1276560647) & AppSession.GetDatabase().CDataDB(CStr(IssueEndDatePicker.Value), True) & _
                                                   StringResources.Lookup(1276560760) & AppSession.GetDatabase().CDataDB(CStr(IssueStartDatePicker.Value), True) & StringResources.Lookup(1276560045), String.Empty)

            ' Appends the kind criteria, then a fixed fragment, then the name filter with False.
            ' The detailed builder passes True and omits the fragment.
            crit = crit & BuildKindCriteria() & StringResources.Lookup(1276644595) & BuildNameFilterSql(False)

            ' Appended unconditionally, before the branch test; the summary and detailed builders
            ' have no equivalent step.
            crit &= StringResources.Lookup(1276583920)
            ' The branch filter is skipped when the combo text equals the lookup value. Val 3 and
            ' Val 5 each map to a fixed fragment. Any other text appends a fragment plus the
            ' number, so "7 - North" adds the fragment and 7, and non-numeric text adds the
            ' fragment and 0.
            If BranchComboBox.Text <> StringResources.Lookup(1276644933) Then
                If Val(BranchComboBox.Text) = 3 Then
                    crit &= StringResources.Lookup(1276560001)
                ElseIf Val(BranchComboBox.Text) = 5 Then
                    crit &= StringResources.Lookup(1276559923)
                Else
                    crit = crit & StringResources.Lookup(1276559977) & Val(BranchComboBox.Text)
                End If
            End If

            ' Everything assembled so far goes through MontaCriteriosSql. Only its returned string
            ' reaches the SQL, so a new criterion must be added before this line.
            crit = AppSession.GetDatabase().MontaCriteriosSql(crit, True)

            ' Joins the names of the checked ResultListView items into the suffix used at the end
            ' of the SQL.
            criterios = FormStateHelpers.JoinCheckedItemNames(ResultListView, False, String.Empty)

            ' The prefix is always present, while the separator is added only when at least one
            ' item is checked. That same lookup key also serves as the separator between the two
            ' CDataDB() calls and in AppendUniqueItem's split.
            criterios = StringResources.Lookup(1276551532) & If(criterios <> String.Empty, StringResources.Lookup(1276644857), String.Empty) & criterios

            ' The first half of the SQL is a head fragment, the customer-name key string from
            ' EnderecoService, a fragment and the criteria.
            sql = StringResources.Lookup(1276583790) & EnderecoService.BuildKeyString(StringResources.Lookup(1276565155), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Nome) & StringResources.Lookup(1276645201) & crit
            ' Fixed fragment that joins the first half to the second.
            sql &= StringResources.Lookup(1276776033)

            ' The second half repeats the key string and the same criteria after two parameterless
            ' CDataDB() calls, so both halves always filter identically.
            sql = sql & StringResources.Lookup(1276568792) & AppSession.GetDatabase().CDataDB() & StringResources.Lookup(1276644857) & AppSession.GetDatabase().CDataDB() & StringResources.Lookup(1276583312) & _
                    EnderecoService.BuildKeyString(StringResources.Lookup(1276565155), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Nome) & StringResources.Lookup(1276645201) & crit

            ' The checked-items suffix always comes last, after both copies of the criteria.
            sql = sql & StringResources.Lookup(1276644595) & criterios

            ' _isLoaded selects the destination. Both branches pass the same title, SQL and format
            ' array, so any change to one must be copied to the other.
            If _isLoaded Then
                ' The title is a lookup value followed by today's date formatted by CDataBrasil.
                ' The eight-entry array includes the same lookup twice and a run of 40 '@'
                ' characters, and the remaining arguments are positional constants.
                My.Forms.PrintPreviewForm.ConfigureSource(StringResources.Lookup(1276582579) & NORRARA.Formatacao.CDataBrasil(CStr(Today), False, StringResources.Lookup(1276649005)), _
                sql, _
                        New String() {StringResources.Lookup(1276644140), _
                                        StringResources.Lookup(1276844944), _
                                        StringResources.Lookup(1276562931), _
                                        StringResources.Lookup(1276833962), _
                                        StringResources.Lookup(1276833962), _
                                        StringResources.Lookup(1276830526) & ReportHelper.BuildDelimiterText(True), _
                                        New String("@"c, 40) & StringResources.Lookup(1276641638), _
                                        StringResources.Lookup(1276833962)} _
                , String.Empty _
                , -1 _
                , False _
                , False _
                , True _
                , 0 _
                , -1 _
                , Nothing _
                , String.Empty _
                , String.Empty _
                )
            Else
                ' Same title, SQL and eight-entry array as the preview branch, followed by True,
                ' True and Nothing.
                _reportSender.Fill(StringResources.Lookup(1276582579) & NORRARA.Formatacao.CDataBrasil(CStr(Today), False, StringResources.Lookup(1276649005)), sql, New String() {StringResources.Lookup(1276644140), _
                                        StringResources.Lookup(1276844944), _
                                        StringResources.Lookup(1276562931), _
                                        StringResources.Lookup(1276833962), _
                                        StringResources.Lookup(1276833962), _
                                        StringResources.Lookup(1276830526) & ReportHelper.BuildDelimiterText(True), _
                                        New String("@"c, 40) & StringResources.Lookup(1276641638), _
                                        StringResources.Lookup(1276833962)}, True, True, Nothing)
            End If

        Catch ex As Exception
            ' Reports the exception with an empty second argument; no report is produced.
            NORRARA.Geral.ExibeErros(ex, String.Empty)
        End Try

    End Sub

    ''' <summary>
    ''' Click-style handler that opens a lookup dialog. If the dialog returns True, it appends the
    ''' chosen text to CodeTextBox's separator-delimited list unless that text is already covered.
    ''' </summary>
    Private Sub AppendUniqueItem(ByVal sender As Object, ByVal e As EventArgs)

        ' Starts empty; the dialog writes the chosen value into it.
        Dim lvwArvore As New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)

        If FormStateHelpers.ShowLookupDialog(StringResources.Lookup(1276902401), lvwArvore, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty) Then

            ' Both sides of the later comparison are lowercased and trimmed, so the duplicate
            ' check ignores case. Individual items are not trimmed after the split.
            Dim itens() As String = Split(LCase(Trim(CodeTextBox.Text)), StringResources.Lookup(1276644857))

            If Not itens Is Nothing Then

                Dim passou As Boolean = True

                ' The check uses substring containment, not equality. An existing "abc" blocks
                ' adding "ab", and an empty chosen text matches every item, so nothing is
                ' appended.
                For Each item As String In itens
                    If item.Contains(LCase(Trim(lvwArvore.Text))) Then
                        passou = False
                        Exit For
                    End If
                Next

                If passou Then
                    ' The separator is added only when the box already has text. The value
                    ' appended keeps the original case and spacing of lvwArvore.Text.
                    CodeTextBox.Text &= If(CodeTextBox.Text = String.Empty, String.Empty, StringResources.Lookup(1276644857)) & lvwArvore.Text
                End If

            End If

        End If

        ' Drops the local reference once the lookup result has been used or rejected.
        lvwArvore = Nothing

    End Sub

    ''' <summary>
    ''' Builds the summary. It uses the same criteria chain minus the name filter and the extra
    ''' fragment, a SQL head without the EnderecoService key string, an undated title and a
    ''' nine-entry format array.
    ''' </summary>
    Private Sub BuildAndSendSummary()
        Try

            Dim criterios As String
            Dim sql As String

            Dim crit As String = If(RemarksTextBox.Text <> String.Empty, StringResources.Lookup(1276560575) & AppSession.GetDatabase().CarLike & RemarksTextBox.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.Lookup(1276645316), String.Empty) & _
                    If(Val(MinValueTextBox.Text) <> 0, StringResources.Lookup(1276560619) & Val(MinValueTextBox.Text), String.Empty) & _
                    BuildCheckedItemsText() & _
                    If(Val(SupplierTextBox.Text) <> 0, StringResources.Lookup(1276560588) & Val(SupplierTextBox.Text), String.Empty) & _
                    If(Trim(ReferenceTextBox.Text) <> String.Empty, StringResources.Lookup(1276560434) & Trim(ReferenceTextBox.Text).Replace("'", "''") & StringResources.Lookup(1276645316), String.Empty) & _
                    If(Val(MaxValueTextBox.Text) <> 0, StringResources.Lookup(1276560404) & Val(MaxValueTextBox.Text), String.Empty) & _
                    BuildPeriodCriteria() & BuildComboFilter(StringResources.Lookup(1276708845))

            ' Identical to the main report's active-period clause, with the end date placed before
            ' the start date.
            crit &= If(ActiveCheckBox.Checked, StringResources.Lookup(1276560505) & 1 & StringResources.Lookup(1276560647) & AppSession.GetDatabase().CDataDB(CStr(IssueEndDatePicker.Value), True) & _
                                                   StringResources.Lookup(1276560760) & AppSession.GetDatabase().CDataDB(CStr(IssueStartDatePicker.Value), True) & StringResources.Lookup(1276560045), String.Empty)

            ' Kind criteria only; this variant applies no name filter.
            crit &= BuildKindCriteria()

            ' Same branch mapping as the main report: 3 and 5 get fixed fragments, and anything
            ' else gets a fragment plus its Val.
            If BranchComboBox.Text <> StringResources.Lookup(1276644933) Then
                If Val(BranchComboBox.Text) = 3 Then
                    crit &= StringResources.Lookup(1276560001)
                ElseIf Val(BranchComboBox.Text) = 5 Then
                    crit &= StringResources.Lookup(1276559923)
                Else
                    crit = crit & StringResources.Lookup(1276559977) & Val(BranchComboBox.Text)
                End If
            End If

            ' As in the other builders, only criteria added before this call reach the SQL.
            crit = AppSession.GetDatabase().MontaCriteriosSql(crit, True)

            criterios = FormStateHelpers.JoinCheckedItemNames(ResultListView, False, String.Empty)

            criterios = StringResources.Lookup(1276551532) & If(criterios <> String.Empty, StringResources.Lookup(1276644857), String.Empty) & criterios

            ' Unlike the other two builders, the head is followed directly by the criteria, with
            ' no key string in between.
            sql = StringResources.Lookup(1276582593) & crit
            sql &= StringResources.Lookup(1276776033)

            ' The second half has its own joining fragment but repeats the same criteria, keeping
            ' both halves filtered alike.
            sql = sql & StringResources.Lookup(1276568792) & AppSession.GetDatabase().CDataDB() & StringResources.Lookup(1276644857) & AppSession.GetDatabase().CDataDB() & StringResources.Lookup(1276582067) & crit

            sql = sql & StringResources.Lookup(1276644595) & criterios

            If _isLoaded Then
                ' The title is a fixed lookup without a date. The array has nine entries, ending
                ' with an extra lookup and a second delimiter entry.
                My.Forms.PrintPreviewForm.ConfigureSource(StringResources.Lookup(1276582384), _
                               sql, _
                        New String() {StringResources.Lookup(1276644140), _
                                        StringResources.Lookup(1276844944), _
                                        StringResources.Lookup(1276562931), _
                                        StringResources.Lookup(1276833962), _
                                        StringResources.Lookup(1276833962), _
                                        StringResources.Lookup(1276830526) & ReportHelper.BuildDelimiterText(True), _
                                        New String("@"c, 40) & StringResources.Lookup(1276641638), _
                                        StringResources.Lookup(1276149530), _
                                        StringResources.Lookup(1276830526) & ReportHelper.BuildDelimiterText(True)} _
                , String.Empty _
                , -1 _
                , False _
                , False _
                , True _
                , 0 _
                , -1 _
                , Nothing _
                , String.Empty _
                , String.Empty _
                )
            Else
                ' Same nine-entry array as the preview branch; keep the two identical.
                _reportSender.Fill(StringResources.Lookup(1276582384), sql, New String() {StringResources.Lookup(1276644140), _
                                        StringResources.Lookup(1276844944), _
                                        StringResources.Lookup(1276562931), _
                                        StringResources.Lookup(1276833962), _
                                        StringResources.Lookup(1276833962), _
                                        StringResources.Lookup(1276830526) & ReportHelper.BuildDelimiterText(True), _
                                        New String("@"c, 40) & StringResources.Lookup(1276641638), _
                                        StringResources.Lookup(1276149530), _
                                        StringResources.Lookup(1276830526) & ReportHelper.BuildDelimiterText(True)}, True, True, Nothing)
            End If

        Catch ex As Exception
            ' On any exception the summary is shown as an error and not sent.
            NORRARA.Geral.ExibeErros(ex, String.Empty)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the detailed report. Its active-period clause uses different fragment keys, it calls
    ''' the name filter with True and no separator, and it uses its own SQL fragments, a
    ''' fifteen-entry array and an extra uppercased session-field argument for preview.
    ''' </summary>
    Private Sub BuildAndSendDetailedReport()
        Try

            Dim criterios As String
            Dim sql As String

            Dim crit As String = If(RemarksTextBox.Text <> String.Empty, StringResources.Lookup(1276560575) & AppSession.GetDatabase().CarLike & RemarksTextBox.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.Lookup(1276645316), String.Empty) & _
                    If(Val(MinValueTextBox.Text) <> 0, StringResources.Lookup(1276560619) & Val(MinValueTextBox.Text), String.Empty) & _
                    BuildCheckedItemsText() & _
                    If(Val(SupplierTextBox.Text) <> 0, StringResources.Lookup(1276560588) & Val(SupplierTextBox.Text), String.Empty) & _
                    If(Trim(ReferenceTextBox.Text) <> String.Empty, StringResources.Lookup(1276560434) & Trim(ReferenceTextBox.Text).Replace("'", "''") & StringResources.Lookup(1276645316), String.Empty) & _
                    If(Val(MaxValueTextBox.Text) <> 0, StringResources.Lookup(1276560404) & Val(MaxValueTextBox.Text), String.Empty) & _
                    BuildPeriodCriteria() & BuildComboFilter(StringResources.Lookup(1276708845))

            ' Same structure as the other builders' active clause, with the end date before the
            ' start date, but its four surrounding fragments come from different lookup keys.
            crit &= If(ActiveCheckBox.Checked, StringResources.Lookup(1276582147) & 1 & StringResources.Lookup(1276545843) & AppSession.GetDatabase().CDataDB(CStr(IssueEndDatePicker.Value), True) & _
                                                   StringResources.Lookup(1276545992) & AppSession.GetDatabase().CDataDB(CStr(IssueStartDatePicker.Value), True) & StringResources.Lookup(1276644587), String.Empty)

            ' The name filter is called with True and appended directly after the kind criteria,
            ' with no fixed fragment between them.
            crit = crit & BuildKindCriteria() & BuildNameFilterSql(True)

            If BranchComboBox.Text <> StringResources.Lookup(1276644933) Then
                If Val(BranchComboBox.Text) = 3 Then
                    crit &= StringResources.Lookup(1276560001)
                ElseIf Val(BranchComboBox.Text) = 5 Then
                    crit &= StringResources.Lookup(1276559923)
                Else
                    crit = crit & StringResources.Lookup(1276559977) & Val(BranchComboBox.Text)
                End If
            End If

            ' The rewritten criteria are used in both SQL halves below.
            crit = AppSession.GetDatabase().MontaCriteriosSql(crit, True)

            criterios = FormStateHelpers.JoinCheckedItemNames(ResultListView, False, String.Empty)

            criterios = StringResources.Lookup(1276551532) & If(criterios <> String.Empty, StringResources.Lookup(1276644857), String.Empty) & criterios

            ' Same shape as the main report's first half, but with this variant's own head
            ' fragment.
            sql = StringResources.Lookup(1276585682) & EnderecoService.BuildKeyString(StringResources.Lookup(1276565155), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Nome) & StringResources.Lookup(1276645201) & crit
            sql &= StringResources.Lookup(1276776033)

            ' The second half again repeats the key string and criteria, with a middle fragment
            ' specific to this variant.
            sql = sql & StringResources.Lookup(1276568792) & AppSession.GetDatabase().CDataDB() & StringResources.Lookup(1276644857) & AppSession.GetDatabase().CDataDB() & StringResources.Lookup(1276585075) & _
                    EnderecoService.BuildKeyString(StringResources.Lookup(1276565155), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Nome) & StringResources.Lookup(1276645201) & crit

            sql = sql & StringResources.Lookup(1276644595) & criterios

            If _isLoaded Then
                ' The fifteen entries include runs of 40, 20, 20, 60, 20, 20 and 20 '@'
                ' characters, each followed by the same lookup. The next-to-last argument is the
                ' uppercased session field value joined with a lookup value.
                My.Forms.PrintPreviewForm.ConfigureSource(StringResources.Lookup(1276584576), _
                sql, _
                        New String() {StringResources.Lookup(1276644140), _
                                        StringResources.Lookup(1276844944), _
                                        StringResources.Lookup(1276562931), _
                                        StringResources.Lookup(1276833962), _
                                        StringResources.Lookup(1276833962), _
                                        StringResources.Lookup(1276830526) & ReportHelper.BuildDelimiterText(True), _
                                        New String("@"c, 40) & StringResources.Lookup(1276641638), _
                                        New String("@"c, 20) & StringResources.Lookup(1276641638), _
                                        New String("@"c, 20) & StringResources.Lookup(1276641638), _
                                        New String("@"c, 60) & StringResources.Lookup(1276641638), _
                                        New String("@"c, 20) & StringResources.Lookup(1276641638), _
                                        New String("@"c, 20) & StringResources.Lookup(1276641638), _
                                        New String("@"c, 20) & StringResources.Lookup(1276641638), _
                                        StringResources.Lookup(1276149530), _
                                        StringResources.Lookup(1276830526) & ReportHelper.BuildDelimiterText(True)} _
                , String.Empty _
                , -1 _
                , False _
                , False _
                , True _
                , 0 _
                , -1 _
                , Nothing _
                , UCase(AppSession.Session.FieldValues.GetValue(StringResources.Lookup(1276645214)) & StringResources.Lookup(1276584488)) _
                , String.Empty _
                )
            Else
                ' Mirrors the preview's fifteen-entry array but does not pass the session-field
                ' argument used by the preview branch.
                _reportSender.Fill(StringResources.Lookup(1276584576), sql, New String() {StringResources.Lookup(1276644140), _
                                        StringResources.Lookup(1276844944), _
                                        StringResources.Lookup(1276562931), _
                                        StringResources.Lookup(1276833962), _
                                        StringResources.Lookup(1276833962), _
                                        StringResources.Lookup(1276830526) & ReportHelper.BuildDelimiterText(True), _
                                        New String("@"c, 40) & StringResources.Lookup(1276641638), _
                                        New String("@"c, 20) & StringResources.Lookup(1276641638), _
                                        New String("@"c, 20) & StringResources.Lookup(1276641638), _
                                        New String("@"c, 60) & StringResources.Lookup(1276641638), _
                                        New String("@"c, 20) & StringResources.Lookup(1276641638), _
                                        New String("@"c, 20) & StringResources.Lookup(1276641638), _
                                        New String("@"c, 20) & StringResources.Lookup(1276641638), _
                                        StringResources.Lookup(1276149530), _
                                        StringResources.Lookup(1276830526) & ReportHelper.BuildDelimiterText(True)}, True, True, Nothing)
            End If

        Catch ex As Exception
            ' Any failure while building or sending the detailed report ends here.
            NORRARA.Geral.ExibeErros(ex, String.Empty)
        End Try
    End Sub

End Class
