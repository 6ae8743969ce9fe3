' Turns the form's filter controls into SQL text and hands it to a report in one of three layouts:
' standard, summary or detailed. Each Run method builds the same criteria string from the text
' boxes, checkbox, date pickers and helper builders, and passes it through MontaCriteriosSql. It
' then joins several query segments with one shared separator fragment and appends the checked
' columns of the result list. The _isLoaded field decides whether the finished query configures
' PrintPreviewForm or goes to _reportSender.Fill. The remaining handlers keep the supplier,
' reference and end-code boxes in step through a lookup dialog, a database field read, or by
' copying values into RecordEditForm15.
Partial Public NotInheritable Class ReportForm3
    Inherits System.Windows.Forms.Form

    Private Sub RunStandardReport()
        Try
            Dim selectFields As String, sqlText As String
            ' Each optional filter adds a cached fragment only when its box holds a value. Val
            ' returns 0 for empty or non-numeric text, so "", "abc" and "0" all skip the numeric
            ' filters, while "12abc" counts as 12. Text filters have their apostrophes doubled so
            ' they stay inside their quoted literal. The remarks value is wrapped in CarLike on
            ' both sides.
            Dim criteria As String = If(GetRemarksTextBox().Text <> String.Empty, StringResources.GetCachedString(1276560575) & AppSession.GetDatabase().CarLike & GetRemarksTextBox().Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) &
                If(Val(GetMinValueTextBox().Text) <> 0, StringResources.GetCachedString(1276560619) & Val(GetMinValueTextBox().Text), String.Empty) &
                BuildCheckedItemsText() &
                If(Val(GetSupplierTextBox().Text) <> 0, StringResources.GetCachedString(1276560588) & Val(GetSupplierTextBox().Text), String.Empty) &
                If(Trim(GetReferenceTextBox().Text) <> String.Empty, StringResources.GetCachedString(1276560434) & Trim(GetReferenceTextBox().Text).Replace("'", "''") & StringResources.GetCachedString(1276645316), String.Empty) &
                If(Val(GetMaxValueTextBox().Text) <> 0, StringResources.GetCachedString(1276560404) & Val(GetMaxValueTextBox().Text), String.Empty) &
                BuildPeriodCriteria() & BuildComboFilter(StringResources.GetCachedString(1276708845))

            ' When the checkbox is ticked, a fragment is appended holding the literal 1 and both
            ' picker dates, end date first and then start date, each formatted by CDataDB with
            ' True. An unticked box adds nothing. The fragment after the 1 here differs from the
            ' one the summary and detailed reports use.
            criteria &= If(Not GetActiveCheckBox().Checked, String.Empty, StringResources.GetCachedString(1276560505) & 1 & StringResources.GetCachedString(1276545843) & AppSession.GetDatabase().CDataDB(CStr(GetIssueEndDatePicker().Value), True) & StringResources.GetCachedString(1276560760) & AppSession.GetDatabase().CDataDB(CStr(GetIssueStartDatePicker().Value), True) & StringResources.GetCachedString(1276560045))
            criteria &= BuildKindCriteria()

            ' The status filter is skipped when the box text equals the cached fragment compared
            ' here. Values 3 and 5 map to fixed fragments. Any other text appends its Val, so "7 -
            ' x" adds 7 and non-numeric text adds 0.
            If GetStatusFilterBox().Text <> StringResources.GetCachedString(1276644933) Then
                If Val(GetStatusFilterBox().Text) = 3 Then
                    criteria &= StringResources.GetCachedString(1276560001)
                ElseIf Val(GetStatusFilterBox().Text) = 5 Then
                    criteria &= StringResources.GetCachedString(1276559923)
                Else
                    criteria = criteria & StringResources.GetCachedString(1276559977) & Val(GetStatusFilterBox().Text)
                End If
            End If

            ' Criteria is replaced by its MontaCriteriosSql form before it is used. The second
            ' query segment below passes this already processed string through the same call
            ' again.
            criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

            ' The list view is read and its checked item names are joined. The list view is then
            ' stored back through the setter after the helper has used it.
            Dim resultList As NORRARA.Visual.ListView = GetResultListView()
            selectFields = FormStateHelpers.JoinCheckedItemNames(resultList, False, String.Empty)
            SetResultListView(resultList)

            ' The separator fragment is added only when at least one column was checked. With
            ' nothing checked, the field list is just the leading cached fragment, with no
            ' trailing separator.
            selectFields = StringResources.GetCachedString(1276551532) & If(selectFields <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & selectFields

            ' The query is two segments joined by a cached separator fragment. The first embeds
            ' the processed criteria. The second wraps two bare CDataDB() values and the criteria
            ' again, and the column list is appended last.
            sqlText = StringResources.GetCachedString(1276569934) & criteria
            sqlText &= StringResources.GetCachedString(1276776033)
            sqlText = sqlText & StringResources.GetCachedString(1276568792) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276644857) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276573589) & AppSession.GetDatabase().MontaCriteriosSql(criteria, True)
            sqlText = sqlText & StringResources.GetCachedString(1276644595) & selectFields

            ' Both branches receive the same report key, query and column array; only the target
            ' differs. The array has seven entries, one of them a run of 40 '@' characters
            ' followed by a cached fragment.
            If _isLoaded Then
                My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276572849), sqlText,
                    New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276562931), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), New String("@"c, 40) & StringResources.GetCachedString(1276641638)},
                    String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            Else
                _reportSender.Fill(StringResources.GetCachedString(1276572849), sqlText,
                    New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276562931), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), New String("@"c, 40) & StringResources.GetCachedString(1276641638)},
                    True, True, Nothing)
            End If

        Catch ex As Exception
            ' Any failure while reading controls, building SQL or filling the report goes to
            ' ExibeErros with an empty string. It is not rethrown, so the caller carries on.
            NORRARA.Geral.ExibeErros(ex, String.Empty)
        End Try
    End Sub

    ''' <summary>
    ''' The supplier and reference values are copied into RecordEditForm15 only when
    ''' ShowOrActivateForm returns True. Otherwise that form's boxes are left as they are.
    ''' </summary>
    Public Sub OnSelectorLinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm15, False, False, True, True, StringResources.GetCachedString(1276643831), DialogMode.Normal, DialogResult.None) Then
            My.Forms.RecordEditForm15.SupplierEntryBox().Text = GetSupplierTextBox().Text
            My.Forms.RecordEditForm15.CodeEntryBox().Text = GetReferenceTextBox().Text
        End If
    End Sub

    ''' <summary>
    ''' Each change reads one field through TBLerCampoTabela, so every change costs one database
    ''' read. The condition is built from the reference text, with apostrophes doubled, and the
    ''' numeric supplier value; the result is written into the end-code box. A blank supplier gives
    ''' Val 0, and that 0 goes into the condition.
    ''' </summary>
    Private Sub OnLookupFieldChanged(sender As Object, e As EventArgs)
        GetEndCodeTextBox().Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276702072), StringResources.GetCachedString(1276648071) & GetReferenceTextBox().Text.Replace("'", "''") & StringResources.GetCachedString(1276502650) & Val(GetSupplierTextBox().Text), False)
    End Sub

    ''' <summary>
    ''' With no positive supplier number, the dialog gets a four-slot array (reference, two empty
    ''' slots, supplier) and no filter, then the method returns without any write-back. Otherwise
    ''' the dialog gets only the reference box plus a filter fragment ending in the supplier number.
    ''' In that branch the box is written back through the setter afterwards.
    ''' </summary>
    Private Sub OnCountChanged(sender As Object, e As EventArgs)
        Dim lookupTarget As Object
        If Val(GetSupplierTextBox().Text) <= 0 Then
            lookupTarget = New NORRARA.Visual.TextBox() {GetReferenceTextBox(), Nothing, Nothing, GetSupplierTextBox()}
            FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643831), lookupTarget, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
            Return
        End If
        lookupTarget = GetReferenceTextBox()
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643831), lookupTarget, StringResources.GetCachedString(1276526326) & Val(GetSupplierTextBox().Text), String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
        SetReferenceTextBox(CType(lookupTarget, NORRARA.Visual.TextBox))
    End Sub

    ''' <summary>
    ''' Builds the same criteria as RunStandardReport, except for the fragment after the literal 1
    ''' in the active-date filter. It has its own query fragments, report key, and a column array
    ''' with a run of 50 '@' characters. Any change to the shared filter logic has to be repeated in
    ''' all three Run methods.
    ''' </summary>
    Private Sub RunSummaryReport()
        Try
            Dim selectFields As String, sqlText As String
            Dim criteria As String = If(GetRemarksTextBox().Text <> String.Empty, StringResources.GetCachedString(1276560575) & AppSession.GetDatabase().CarLike & GetRemarksTextBox().Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) &
                If(Val(GetMinValueTextBox().Text) <> 0, StringResources.GetCachedString(1276560619) & Val(GetMinValueTextBox().Text), String.Empty) &
                BuildCheckedItemsText() &
                If(Val(GetSupplierTextBox().Text) <> 0, StringResources.GetCachedString(1276560588) & Val(GetSupplierTextBox().Text), String.Empty) &
                If(Trim(GetReferenceTextBox().Text) <> String.Empty, StringResources.GetCachedString(1276560434) & Trim(GetReferenceTextBox().Text).Replace("'", "''") & StringResources.GetCachedString(1276645316), String.Empty) &
                If(Val(GetMaxValueTextBox().Text) <> 0, StringResources.GetCachedString(1276560404) & Val(GetMaxValueTextBox().Text), String.Empty) &
                BuildPeriodCriteria() & BuildComboFilter(StringResources.GetCachedString(1276708845))

            criteria &= If(Not GetActiveCheckBox().Checked, String.Empty, StringResources.GetCachedString(1276560505) & 1 & StringResources.GetCachedString(1276560647) & AppSession.GetDatabase().CDataDB(CStr(GetIssueEndDatePicker().Value), True) & StringResources.GetCachedString(1276560760) & AppSession.GetDatabase().CDataDB(CStr(GetIssueStartDatePicker().Value), True) & StringResources.GetCachedString(1276560045))
            criteria &= BuildKindCriteria()

            If GetStatusFilterBox().Text <> StringResources.GetCachedString(1276644933) Then
                If Val(GetStatusFilterBox().Text) = 3 Then
                    criteria &= StringResources.GetCachedString(1276560001)
                ElseIf Val(GetStatusFilterBox().Text) = 5 Then
                    criteria &= StringResources.GetCachedString(1276559923)
                Else
                    criteria = criteria & StringResources.GetCachedString(1276559977) & Val(GetStatusFilterBox().Text)
                End If
            End If

            criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

            Dim resultList As NORRARA.Visual.ListView = GetResultListView()
            selectFields = FormStateHelpers.JoinCheckedItemNames(resultList, False, String.Empty)
            SetResultListView(resultList)

            selectFields = StringResources.GetCachedString(1276551532) & If(selectFields <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & selectFields

            ' Unlike the standard report, the criteria here is followed by a closing cached
            ' fragment before the separator.
            sqlText = StringResources.GetCachedString(1276572917) & criteria & StringResources.GetCachedString(1276573032)
            sqlText &= StringResources.GetCachedString(1276776033)
            sqlText = sqlText & StringResources.GetCachedString(1276572321) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276644857) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276572400) & AppSession.GetDatabase().MontaCriteriosSql(criteria, True)
            sqlText = sqlText & StringResources.GetCachedString(1276644595) & selectFields

            If _isLoaded Then
                ' There are seven entries again, but the second and last are the same cached
                ' fragment, and the 50-character '@' run sits third.
                My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276572569), sqlText,
                    New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276858993), New String("@"c, 50) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276858993)},
                    String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            Else
                _reportSender.Fill(StringResources.GetCachedString(1276572569), sqlText,
                    New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276858993), New String("@"c, 50) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276858993)},
                    True, True, Nothing)
            End If

        Catch ex As Exception
            NORRARA.Geral.ExibeErros(ex, String.Empty)
        End Try
    End Sub

    ''' <summary>
    ''' Adds the name filter to the shared criteria and builds a four-segment query. The first
    ''' segment embeds today's date and the key string from EnderecoService.BuildKeyString for
    ''' Cliente and Cobranca. The other three segments reuse that key with different variants of the
    ''' criteria.
    ''' </summary>
    Private Sub RunDetailedReport()
        Try
            Dim selectFields As String, sqlText As String
            ' BuildNameFilterSql is called with False, so this report adds the name filter but
            ' never the keywords.
            Dim criteria As String = If(GetRemarksTextBox().Text <> String.Empty, StringResources.GetCachedString(1276560575) & AppSession.GetDatabase().CarLike & GetRemarksTextBox().Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) &
                If(Val(GetMinValueTextBox().Text) <> 0, StringResources.GetCachedString(1276560619) & Val(GetMinValueTextBox().Text), String.Empty) &
                BuildCheckedItemsText() &
                If(Val(GetSupplierTextBox().Text) <> 0, StringResources.GetCachedString(1276560588) & Val(GetSupplierTextBox().Text), String.Empty) &
                If(Trim(GetReferenceTextBox().Text) <> String.Empty, StringResources.GetCachedString(1276560434) & Trim(GetReferenceTextBox().Text).Replace("'", "''") & StringResources.GetCachedString(1276645316), String.Empty) &
                If(Val(GetMaxValueTextBox().Text) <> 0, StringResources.GetCachedString(1276560404) & Val(GetMaxValueTextBox().Text), String.Empty) &
                BuildPeriodCriteria() & BuildComboFilter(StringResources.GetCachedString(1276708845)) & BuildNameFilterSql(False)

            criteria &= If(Not GetActiveCheckBox().Checked, String.Empty, StringResources.GetCachedString(1276560505) & 1 & StringResources.GetCachedString(1276560647) & AppSession.GetDatabase().CDataDB(CStr(GetIssueEndDatePicker().Value), True) & StringResources.GetCachedString(1276560760) & AppSession.GetDatabase().CDataDB(CStr(GetIssueStartDatePicker().Value), True) & StringResources.GetCachedString(1276560045))
            criteria &= BuildKindCriteria()

            If GetStatusFilterBox().Text <> StringResources.GetCachedString(1276644933) Then
                If Val(GetStatusFilterBox().Text) = 3 Then
                    criteria &= StringResources.GetCachedString(1276560001)
                ElseIf Val(GetStatusFilterBox().Text) = 5 Then
                    criteria &= StringResources.GetCachedString(1276559923)
                Else
                    criteria = criteria & StringResources.GetCachedString(1276559977) & Val(GetStatusFilterBox().Text)
                End If
            End If

            criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

            Dim resultList As NORRARA.Visual.ListView = GetResultListView()
            selectFields = FormStateHelpers.JoinCheckedItemNames(resultList, False, String.Empty)
            SetResultListView(resultList)

            selectFields = StringResources.GetCachedString(1276551532) & If(selectFields <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & selectFields

            ' Today is formatted by CDataDB with True, the same way the picker dates are in the
            ' active filter, so the first segment embeds the current date.
            sqlText = StringResources.GetCachedString(1276572471) & AppSession.GetDatabase().CDataDB(Today.ToString(), True) & StringResources.GetCachedString(1276571711) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276565155), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Cobranca) & StringResources.GetCachedString(1276645201) & criteria
            sqlText &= StringResources.GetCachedString(1276776033)
            ' Replace returns a new string, so criteria itself never changes and each of the three
            ' later segments starts from the same processed criteria. This segment swaps one
            ' cached fragment for another and appends a closing fragment before MontaCriteriosSql
            ' runs on the result.
            sqlText = sqlText & StringResources.GetCachedString(1276572020) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276644857) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276575374) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276565155), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Cobranca) & StringResources.GetCachedString(1276645201) & AppSession.GetDatabase().MontaCriteriosSql(Replace(criteria, StringResources.GetCachedString(1276563186), StringResources.GetCachedString(1276563160)) & StringResources.GetCachedString(1276562950), True)
            sqlText &= StringResources.GetCachedString(1276776033)
            ' This segment makes the reverse substitution of the previous one and appends a
            ' different fragment.
            sqlText = sqlText & StringResources.GetCachedString(1276575648) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276644857) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276575736) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276565155), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Cobranca) & StringResources.GetCachedString(1276645201) & AppSession.GetDatabase().MontaCriteriosSql(Replace(criteria, StringResources.GetCachedString(1276563160), StringResources.GetCachedString(1276563186)) & StringResources.GetCachedString(1276562610), True)
            sqlText &= StringResources.GetCachedString(1276776033)
            ' This segment instead removes, from the criteria, the fragment that the second
            ' segment appended, which only matters if the criteria already contained it. It then
            ' appends another fragment.
            sqlText = sqlText & StringResources.GetCachedString(1276574870) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276644857) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276575736) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276565155), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Cobranca) & StringResources.GetCachedString(1276645201) & AppSession.GetDatabase().MontaCriteriosSql(Replace(criteria, StringResources.GetCachedString(1276562950), String.Empty) & StringResources.GetCachedString(1276562438), True)
            ' The column list comes only once, after the last segment.
            sqlText = sqlText & StringResources.GetCachedString(1276644595) & selectFields

            If _isLoaded Then
                ' This array has eleven entries, with '@' runs of 28 and 15 characters and the
                ' delimiter entry repeated at the end.
                My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276574764), sqlText,
                    New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276562931), New String("@"c, 28) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276149530), New String("@"c, 15) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276834912), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True)},
                    String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            Else
                ' Uses the same key, query and eleven-entry array as the preview branch, so a
                ' change to one must also be made to the other.
                _reportSender.Fill(StringResources.GetCachedString(1276574764), sqlText,
                    New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276562931), New String("@"c, 28) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276149530), New String("@"c, 15) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276834912), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True)},
                    True, True, Nothing)
            End If

        Catch ex As Exception
            NORRARA.Geral.ExibeErros(ex, String.Empty)
        End Try
    End Sub

    ''' <summary>
    ''' Returns criteria text for the name box and, when includeKeywords is True, for the keywords
    ''' box as well. Blank input yields an empty string, so callers can concatenate the result
    ''' without checking it.
    ''' </summary>
    Private Function BuildNameFilterSql(includeKeywords As Boolean) As String
        Dim keywordsSql As String
        ' Trim, LCase and Tira_Acentos run in that order, with a cached fragment as the second
        ' argument of Tira_Acentos.
        Dim filterText As String = NORRARA.Formatacao.Tira_Acentos(LCase(Trim(GetNameFilterTextBox().Text)), StringResources.GetCachedString(1276653428))
        ' A blank name yields String.Empty. Otherwise the value, with apostrophes doubled, sits
        ' between two CarLike markers inside cached fragments.
        Dim result As String = If(Trim(filterText) = String.Empty, String.Empty, StringResources.GetCachedString(1276228051) & AppSession.GetDatabase().CarLike & filterText.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276885380))

        If includeKeywords Then
            filterText = NORRARA.Formatacao.Tira_Acentos(LCase(Trim(GetKeywordsTextBox().Text)), StringResources.GetCachedString(1276653428))
            keywordsSql = String.Empty
            ' Words are split on the same cached separator this form uses to join column names.
            ' Blank pieces from repeated separators are skipped below.
            For Each word As String In Split(filterText, StringResources.GetCachedString(1276644857))
                ' The joining fragment goes only between terms, never before the first. For pieces
                ' "w1", "" and "w2" the result is term(w1), joiner, term(w2). Trim is used only
                ' for the blank test, so a word keeps its surrounding spaces inside the pattern.
                keywordsSql &= If(Trim(word) = String.Empty, String.Empty, If(keywordsSql = String.Empty, String.Empty, StringResources.GetCachedString(1276944465)) & StringResources.GetCachedString(1276574835) & AppSession.GetDatabase().CarLike & word.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276885380))
            Next
            ' The keyword group is wrapped in an opening and a closing fragment. It is appended
            ' only when at least one term was produced, even if the name part is empty.
            If keywordsSql <> String.Empty Then
                result = result & StringResources.GetCachedString(1276835723) & keywordsSql & StringResources.GetCachedString(1276644587)
            End If
        End If

        ' With includeKeywords False, only the name part is returned.
        Return result
    End Function

End Class
