' Builds three filtered reports and dispatches them, plus handlers that open related editing forms
' and fill description boxes from single-field table reads. Each Send method joins criteria
' fragments taken from the filter text boxes, the active check box, the group code and shared
' builder helpers. It passes the joined criteria through MontaCriteriosSql and assembles
' multi-segment SQL around it. It then hands the SQL, a title and a column format array either to
' the print preview form's ConfigureSource when _isLoaded is set, or to _reportSender.Fill
' otherwise. The Pick handlers open or activate a form, store it with SetForm, and seed its code
' box only when opening succeeded.
Imports NORRARA

Partial Public NotInheritable Class ReportForm3
  Inherits Form

  ''' <summary>
  ''' Produces the search report, whose SQL has four segments built from the same criteria, with a
  ''' date field expression and today's date in the first segment.
  ''' </summary>
  Private Sub SendSearchReport()
    Try
      Dim orderBy, sql As String
      ' Each text filter adds a clause only when it holds something: Val turns blank or
      ' non-numeric text into 0, so "" or "abc" adds nothing while "12abc" adds the fragment
      ' followed by 12. Single quotes in the remarks and reference text are doubled so the text
      ' can sit inside a quoted SQL literal. The remarks value is wrapped on both sides by the
      ' database's CarLike text.
      Dim criteria As String = If(GetRemarksTextBox().Text <> String.Empty, StringResources.Lookup(1276560575) & AppSession.GetDatabase().CarLike & GetRemarksTextBox().Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.Lookup(1276645316), String.Empty) &
                               If(Val(GetMinValueTextBox().Text) <> 0, StringResources.Lookup(1276560619) & Val(GetMinValueTextBox().Text), String.Empty) &
                               BuildCheckedItemsText() &
                               If(Val(GetSupplierTextBox().Text) <> 0, StringResources.Lookup(1276560588) & Val(GetSupplierTextBox().Text), String.Empty) &
                               If(Trim(GetReferenceTextBox().Text) <> String.Empty, StringResources.Lookup(1276560434) & Trim(GetReferenceTextBox().Text).Replace("'", "''") & StringResources.Lookup(1276645316), String.Empty) &
                               If(Val(GetMaxValueTextBox().Text) <> 0, StringResources.Lookup(1276560404) & Val(GetMaxValueTextBox().Text), String.Empty) &
                               BuildPeriodCriteria() &
                               BuildComboFilter(StringResources.Lookup(1276708845)) &
                               BuildNameFilterSql(False)

      ' When the active box is checked, the issue end and start picker values are converted to
      ' text and each is passed through CDataDB before joining the clause. When it is unchecked,
      ' nothing is added.
      criteria &= If(Not GetActiveCheckBox().Checked, String.Empty, StringResources.Lookup(1276562881) & 1 & StringResources.Lookup(1276545843) & AppSession.GetDatabase().CDataDB(CStr(GetIssueEndDatePicker().Value), True) & StringResources.Lookup(1276545992) & AppSession.GetDatabase().CDataDB(CStr(GetIssueStartDatePicker().Value), True) & StringResources.Lookup(1276644587))

      ' BuildKindCriteria is appended after the date clause, so its fragment follows any
      ' issue-date condition in the joined text.
      criteria &= BuildKindCriteria()

      ' The group clause is skipped when the box text equals the looked-up fragment; the same
      ' comparison guards the first filter in PickFirstFilter.
      If GetGroupCodeTextBox().Text <> StringResources.Lookup(1276644933) Then
        ' Group codes 3 and 5 each map to their own fixed fragment. Any other value is appended as
        ' a number, so text "7" adds the generic fragment followed by 7.
        If Val(GetGroupCodeTextBox().Text) = 3 Then
          criteria &= StringResources.Lookup(1276560001)
        ElseIf Val(GetGroupCodeTextBox().Text) = 5 Then
          criteria &= StringResources.Lookup(1276559923)
        Else
          criteria &= StringResources.Lookup(1276559977) & Val(GetGroupCodeTextBox().Text)
        End If
      End If

      ' Everything later in this method reads this processed criteria text, including the Replace
      ' calls in the third and fourth segments.
      criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

      Dim dateField As String
      Dim resultList As NORRARA.Visual.ListView = GetResultListView()
      ' Names of the checked items in the result list become the user's part of the sort order.
      orderBy = FormStateHelpers.JoinCheckedItemNames(resultList, False, String.Empty)
      ' The list read through the getter is written back through its setter right after the helper
      ' has used it.
      SetResultListView(resultList)
      ' The fixed leading sort key always comes first, and the separator is inserted only when the
      ' user checked something. With nothing checked, orderBy is just the fixed key.
      orderBy = StringResources.Lookup(1276562066) & If(orderBy <> String.Empty, StringResources.Lookup(1276644857), String.Empty) & orderBy

      ' This is one shared date expression built around CDataDB() with no arguments; it is reused
      ' twice in the first segment, each time next to today's date.
      dateField = StringResources.Lookup(1276562163) & AppSession.GetDatabase().CDataDB() & StringResources.Lookup(1276561929)

      ' Today's date is converted with CDataDB twice, once for each use of dateField. The billing
      ' address key from EnderecoService precedes the criteria.
      sql = StringResources.Lookup(1276561996) & dateField & StringResources.Lookup(1276562258) & AppSession.GetDatabase().CDataDB(Today.ToString(), True) &
            StringResources.Lookup(1276561524) & dateField & StringResources.Lookup(1276644857) & AppSession.GetDatabase().CDataDB(Today.ToString(), True) &
            StringResources.Lookup(1276561802) & EnderecoService.BuildKeyString(StringResources.Lookup(1276565155), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Cobranca) &
            StringResources.Lookup(1276645201) & criteria
      ' The same looked-up separator joins every segment of this statement.
      sql &= StringResources.Lookup(1276776033)
      ' The second segment adds one more condition with the value 1 onto the already processed
      ' criteria and runs the result through MontaCriteriosSql a second time.
      sql &= StringResources.Lookup(1276565122) & AppSession.GetDatabase().CDataDB() & StringResources.Lookup(1276565090) &
             EnderecoService.BuildKeyString(StringResources.Lookup(1276565155), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Cobranca) &
             StringResources.Lookup(1276645201) & AppSession.GetDatabase().MontaCriteriosSql(criteria & StringResources.Lookup(1276545631) & 1, True)
      sql &= StringResources.Lookup(1276776033)
      ' The third segment swaps every occurrence of one looked-up fragment for another inside the
      ' criteria before adding its own trailing condition.
      sql &= StringResources.Lookup(1276564654) & AppSession.GetDatabase().CDataDB() & StringResources.Lookup(1276644857) & AppSession.GetDatabase().CDataDB() &
             StringResources.Lookup(1276644857) & AppSession.GetDatabase().CDataDB() & StringResources.Lookup(1276564717) &
             EnderecoService.BuildKeyString(StringResources.Lookup(1276565155), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Cobranca) &
             StringResources.Lookup(1276645201) & AppSession.GetDatabase().MontaCriteriosSql(Replace(criteria, StringResources.Lookup(1276563186), StringResources.Lookup(1276563160)) & StringResources.Lookup(1276562950), True)
      sql &= StringResources.Lookup(1276776033)
      ' The fourth segment does the reverse replacement of the third, so the two segments apply
      ' the same filters in mirrored form.
      sql &= StringResources.Lookup(1276564884) & AppSession.GetDatabase().CDataDB() & StringResources.Lookup(1276644857) & AppSession.GetDatabase().CDataDB() &
             StringResources.Lookup(1276644857) & AppSession.GetDatabase().CDataDB() & StringResources.Lookup(1276564955) &
             EnderecoService.BuildKeyString(StringResources.Lookup(1276565155), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Cobranca) &
             StringResources.Lookup(1276645201) & AppSession.GetDatabase().MontaCriteriosSql(Replace(criteria, StringResources.Lookup(1276563160), StringResources.Lookup(1276563186)) & StringResources.Lookup(1276562610), True)
      ' The sort text is added once, after the last segment, so it applies to the combined result.
      sql &= StringResources.Lookup(1276644595) & orderBy

      ' Both branches pass the same title, SQL and 14-entry column format array, so a change to
      ' the array must be made in both. Two entries prefix a looked-up fragment with runs of 22
      ' and 15 '@' characters.
      If _isLoaded Then
        AppHost.AppSession.PrintPreviewForm().ConfigureSource(StringResources.Lookup(1276564167), sql,
          New String() {StringResources.Lookup(1276644140), StringResources.Lookup(1276644140), StringResources.Lookup(1276644140), StringResources.Lookup(1276844944), StringResources.Lookup(1277038934),
                        New String("@"c, 22) & StringResources.Lookup(1276641638), StringResources.Lookup(1276833962), StringResources.Lookup(1276833962), StringResources.Lookup(1276833962),
                        New String("@"c, 15) & StringResources.Lookup(1276641638), StringResources.Lookup(1277051744), StringResources.Lookup(1276149530), StringResources.Lookup(1276149530),
                        StringResources.Lookup(1276830526) & ReportHelper.BuildDelimiterText(True)},
          String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
      Else
        ' Fill receives no subtitle; the preview branch passes an empty string for it.
        _reportSender.Fill(StringResources.Lookup(1276564167), sql,
          New String() {StringResources.Lookup(1276644140), StringResources.Lookup(1276644140), StringResources.Lookup(1276644140), StringResources.Lookup(1276844944), StringResources.Lookup(1277038934),
                        New String("@"c, 22) & StringResources.Lookup(1276641638), StringResources.Lookup(1276833962), StringResources.Lookup(1276833962), StringResources.Lookup(1276833962),
                        New String("@"c, 15) & StringResources.Lookup(1276641638), StringResources.Lookup(1277051744), StringResources.Lookup(1276149530), StringResources.Lookup(1276149530),
                        StringResources.Lookup(1276830526) & ReportHelper.BuildDelimiterText(True)},
          True, True, Nothing)
      End If
    Catch ex As Exception
      ' Any failure while building or sending is shown through ExibeErros and not rethrown, so the
      ' report simply does not appear.
      Geral.ExibeErros(ex, String.Empty)
    End Try
  End Sub

  ''' <summary>
  ''' Opens or activates the related editing form from the link label, then seeds its code box from
  ''' this form's first filter.
  ''' </summary>
  Public Sub PickFirstFilter(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
    With AppHost.AppSession
      Dim frm As Form = .GetRecordEditForm17(), status As Boolean
      ' ShowOrActivateForm may replace the form held in frm; status tells whether the form is
      ' available to be filled.
      status = FormStateHelpers.ShowOrActivateForm(frm, False, False, True, True, StringResources.Lookup(1276646650), Nothing, DialogResult.None)

      ' The form is stored back in the session before the status check, so it is kept even when
      ' opening fails.
      .SetForm(DirectCast(frm, RecordEditForm17))
      ' Leaving here means the first filter is not copied.
      If Not status Then Exit Sub

      ' The filter text is cut at its delimiter by TrimAtDelimiter before being copied into the
      ' code box, unless it equals the looked-up fragment.
      If (GetFirstFilterTextBox().Text <> StringResources.Lookup(1276644933)) Then AppHost.AppSession.GetRecordEditForm17().GetCodeBox().Text = FormStateHelpers.TrimAtDelimiter(GetFirstFilterTextBox().Text, True)
    End With
  End Sub

  ''' <summary>
  ''' Follows the same open, store and check sequence as PickFirstFilter, for a different editing
  ''' form.
  ''' </summary>
  Public Sub PickSecondFilter(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
    With AppHost.AppSession
      Dim frm As Form = .RecordEditorForm5(), status As Boolean
      status = FormStateHelpers.ShowOrActivateForm(frm, False, False, True, True, StringResources.Lookup(1276646232), Nothing, DialogResult.None)

      .SetForm(DirectCast(frm, RecordEditorForm5))
      If Not status Then Exit Sub

      ' The minimum value text is copied as typed, with no Val conversion.
      AppHost.AppSession.RecordEditorForm5().GetCodeTextBox().Text = GetMinValueTextBox().Text
    End With
  End Sub

  ''' <summary>
  ''' Same sequence as PickSecondFilter, for another editing form.
  ''' </summary>
  Public Sub PickThirdFilter(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
    With AppHost.AppSession
      Dim frm As Form = .GetRecordEditForm8(), status As Boolean
      status = FormStateHelpers.ShowOrActivateForm(frm, False, False, True, True, StringResources.Lookup(1276643818), Nothing, DialogResult.None)

      .SetForm(DirectCast(frm, RecordEditForm8))
      If Not status Then Exit Sub

      ' The supplier text is copied as typed.
      AppHost.AppSession.GetRecordEditForm8().GetCodeTextBox().Text = GetSupplierTextBox().Text
    End With
  End Sub

  ''' <summary>
  ''' Lets the user fill the maximum value box through a lookup dialog.
  ''' </summary>
  Private Sub EditTextField(ByVal sender As Object, ByVal e As EventArgs)
    Dim valueBox As Object = GetMaxValueTextBox()
    ' The box is passed as an Object variable to the dialog helper, and whatever that variable
    ' holds afterwards is used.
    FormStateHelpers.ShowLookupDialog(StringResources.Lookup(1276643678), valueBox, String.Empty, String.Empty, Nothing, String.Empty)
    ' The variable is cast back to a TextBox and stored through the setter, so the form keeps
    ' whatever box the dialog helper left in it.
    SetMaxValueTextBox(DirectCast(valueBox, NORRARA.Visual.TextBox))
  End Sub

  ''' <summary>
  ''' Uses the same open, store and check sequence for the category lookup form. The title fragment
  ''' it passes is the same one EditTextField uses.
  ''' </summary>
  Public Sub PickFourthFilter(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
    With AppHost.AppSession
      Dim frm As Form = .GetCategoryLookupForm(), status As Boolean
      status = FormStateHelpers.ShowOrActivateForm(frm, False, False, True, True, StringResources.Lookup(1276643678), Nothing, DialogResult.None)

      .SetForm(DirectCast(frm, CategoryLookupForm))
      If Not status Then Exit Sub

      ' The category form's code box receives the maximum value text.
      AppHost.AppSession.GetCategoryLookupForm().CodeTextBox().Text = GetMaxValueTextBox().Text
    End With
  End Sub

  ''' <summary>
  ''' Shows the description matching the maximum value code in the product code box.
  ''' </summary>
  Private Sub LookUpDescriptionA(ByVal sender As Object, ByVal e As EventArgs)
    ' TBLerCampoTabela reads one field, filtered by a key condition built from Val of the box. A
    ' blank box gives 0, so the lookup still runs with key 0.
    GetProductCodeTextBox().Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.Lookup(1276650351), StringResources.Lookup(1276698272), StringResources.Lookup(1276644309) & Val(GetMaxValueTextBox().Text), False)
  End Sub

  ''' <summary>
  ''' Same read against a different table and field, keyed by the minimum value box; the result goes
  ''' to the client code box.
  ''' </summary>
  Private Sub LookUpDescriptionB(ByVal sender As Object, ByVal e As EventArgs)
    GetClientCodeTextBox().Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.Lookup(1276645214), StringResources.Lookup(1276671940), StringResources.Lookup(1276644309) & Val(GetMinValueTextBox().Text), False)
  End Sub

  ''' <summary>
  ''' Same read, keyed by the supplier box; the result goes to the note box.
  ''' </summary>
  Private Sub LookUpDescriptionC(ByVal sender As Object, ByVal e As EventArgs)
    GetNoteTextBox().Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.Lookup(1276645214), StringResources.Lookup(1276660816), StringResources.Lookup(1276644309) & Val(GetSupplierTextBox().Text), False)
  End Sub

  ''' <summary>
  ''' Produces the summary report from five segments built on one criteria text.
  ''' </summary>
  Private Sub SendSummaryReport()
    Try
      Dim orderBy, sql As String
      ' Uses the same filters as the search report with three differences: supplier and reference
      ' come before the checked items, there is no name filter from BuildNameFilterSql, and the
      ' empty and zero rules are the same.
      Dim criteria As String = If(GetRemarksTextBox().Text <> String.Empty, StringResources.Lookup(1276560575) & AppSession.GetDatabase().CarLike & GetRemarksTextBox().Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.Lookup(1276645316), String.Empty) &
                               If(Val(GetMinValueTextBox().Text) <> 0, StringResources.Lookup(1276560619) & Val(GetMinValueTextBox().Text), String.Empty) &
                               If(Val(GetSupplierTextBox().Text) <> 0, StringResources.Lookup(1276560588) & Val(GetSupplierTextBox().Text), String.Empty) &
                               If(Trim(GetReferenceTextBox().Text) <> String.Empty, StringResources.Lookup(1276560434) & Trim(GetReferenceTextBox().Text).Replace("'", "''") & StringResources.Lookup(1276645316), String.Empty) &
                               BuildCheckedItemsText() &
                               If(Val(GetMaxValueTextBox().Text) <> 0, StringResources.Lookup(1276560404) & Val(GetMaxValueTextBox().Text), String.Empty) &
                               BuildPeriodCriteria() &
                               BuildComboFilter(StringResources.Lookup(1276708845))

      ' The date clause uses a different set of fragments from the search report but has the same
      ' shape: end date first, then start date, each passed through CDataDB.
      criteria &= If(Not GetActiveCheckBox().Checked, String.Empty, StringResources.Lookup(1276560505) & 1 & StringResources.Lookup(1276560647) & AppSession.GetDatabase().CDataDB(CStr(GetIssueEndDatePicker().Value), True) & StringResources.Lookup(1276560760) & AppSession.GetDatabase().CDataDB(CStr(GetIssueStartDatePicker().Value), True) & StringResources.Lookup(1276560045))

      criteria &= BuildKindCriteria()

      If GetGroupCodeTextBox().Text <> StringResources.Lookup(1276644933) Then
        If Val(GetGroupCodeTextBox().Text) = 3 Then
          criteria &= StringResources.Lookup(1276560001)
        ElseIf Val(GetGroupCodeTextBox().Text) = 5 Then
          criteria &= StringResources.Lookup(1276559923)
        Else
          criteria &= StringResources.Lookup(1276559977) & Val(GetGroupCodeTextBox().Text)
        End If
      End If

      ' All five segments below are derived from this processed text.
      criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

      Dim resultList As NORRARA.Visual.ListView = GetResultListView()
      orderBy = FormStateHelpers.JoinCheckedItemNames(resultList, False, String.Empty)
      SetResultListView(resultList)
      ' The summary has its own fixed leading sort key; the user's checked items follow it after
      ' the separator.
      orderBy = StringResources.Lookup(1276563989) & If(orderBy <> String.Empty, StringResources.Lookup(1276644857), String.Empty) & orderBy

      ' The first segment uses the criteria unchanged and, unlike the search report, has no
      ' address key.
      sql = StringResources.Lookup(1276564094) & criteria
      sql &= StringResources.Lookup(1276776033)
      ' The second and third segments apply the same pair of opposite replacements as the search
      ' report's last two segments. Each is followed by the same closing fragment.
      sql &= StringResources.Lookup(1276563670) & AppSession.GetDatabase().MontaCriteriosSql(Replace(criteria, StringResources.Lookup(1276563186), StringResources.Lookup(1276563160)) & StringResources.Lookup(1276562950), True) & StringResources.Lookup(1276563713)
      sql &= StringResources.Lookup(1276776033)
      sql &= StringResources.Lookup(1276563822) & AppSession.GetDatabase().MontaCriteriosSql(Replace(criteria, StringResources.Lookup(1276563160), StringResources.Lookup(1276563186)) & StringResources.Lookup(1276562610), True) & StringResources.Lookup(1276563713)
      sql &= StringResources.Lookup(1276776033)
      ' The fourth and fifth segments repeat the replacement pair, add a CDataDB() expression, and
      ' have no closing fragment.
      sql &= StringResources.Lookup(1276567135) & AppSession.GetDatabase().CDataDB() & StringResources.Lookup(1276567432) & AppSession.GetDatabase().MontaCriteriosSql(Replace(criteria, StringResources.Lookup(1276563186), StringResources.Lookup(1276563160)) & StringResources.Lookup(1276562950), True)
      sql &= StringResources.Lookup(1276776033)
      sql &= StringResources.Lookup(1276566716) & AppSession.GetDatabase().CDataDB() & StringResources.Lookup(1276566761) & AppSession.GetDatabase().MontaCriteriosSql(Replace(criteria, StringResources.Lookup(1276563160), StringResources.Lookup(1276563186)) & StringResources.Lookup(1276562610), True)
      sql &= StringResources.Lookup(1276644595) & orderBy

      ' The format array has 10 entries, two of them with runs of 30 and 20 '@' characters, and it
      ' must match between the two branches.
      If _isLoaded Then
        AppHost.AppSession.PrintPreviewForm().ConfigureSource(StringResources.Lookup(1276567010), sql,
          New String() {StringResources.Lookup(1276644140), StringResources.Lookup(1276844944), StringResources.Lookup(1277038934), StringResources.Lookup(1276829242),
                        New String("@"c, 30) & StringResources.Lookup(1276641638), StringResources.Lookup(1276829242), New String("@"c, 20) & StringResources.Lookup(1276641638),
                        StringResources.Lookup(1277051744), StringResources.Lookup(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.Lookup(1276207130) & ReportHelper.BuildDelimiterText(True)},
          String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
      Else
        ' As in the other reports, Fill gets no subtitle.
        _reportSender.Fill(StringResources.Lookup(1276567010), sql,
          New String() {StringResources.Lookup(1276644140), StringResources.Lookup(1276844944), StringResources.Lookup(1277038934), StringResources.Lookup(1276829242),
                        New String("@"c, 30) & StringResources.Lookup(1276641638), StringResources.Lookup(1276829242), New String("@"c, 20) & StringResources.Lookup(1276641638),
                        StringResources.Lookup(1277051744), StringResources.Lookup(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.Lookup(1276207130) & ReportHelper.BuildDelimiterText(True)},
          True, True, Nothing)
      End If
    Catch ex As Exception
      ' Errors are shown and swallowed, as in the search report.
      Geral.ExibeErros(ex, String.Empty)
    End Try
  End Sub

  ''' <summary>
  ''' Produces the schedule report. Its preview form also gets a subtitle built from the amount
  ''' filter, the issue dates and the period text.
  ''' </summary>
  Private Sub SendScheduleReport()
    Try
      Dim orderBy, sql As String
      ' Same filter order as the search report, with one fixed fragment inserted before the period
      ' criteria in every case.
      Dim criteria As String = If(GetRemarksTextBox().Text <> String.Empty, StringResources.Lookup(1276560575) & AppSession.GetDatabase().CarLike & GetRemarksTextBox().Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.Lookup(1276645316), String.Empty) &
                               If(Val(GetMinValueTextBox().Text) <> 0, StringResources.Lookup(1276560619) & Val(GetMinValueTextBox().Text), String.Empty) &
                               BuildCheckedItemsText() &
                               If(Val(GetSupplierTextBox().Text) <> 0, StringResources.Lookup(1276560588) & Val(GetSupplierTextBox().Text), String.Empty) &
                               If(Trim(GetReferenceTextBox().Text) <> String.Empty, StringResources.Lookup(1276560434) & Trim(GetReferenceTextBox().Text).Replace("'", "''") & StringResources.Lookup(1276645316), String.Empty) &
                               If(Val(GetMaxValueTextBox().Text) <> 0, StringResources.Lookup(1276560404) & Val(GetMaxValueTextBox().Text), String.Empty) &
                               StringResources.Lookup(1276566831) &
                               BuildPeriodCriteria() &
                               BuildComboFilter(StringResources.Lookup(1276708845)) &
                               BuildNameFilterSql(False)

      ' Uses the same date clause fragments as the summary report.
      criteria &= If(Not GetActiveCheckBox().Checked, String.Empty, StringResources.Lookup(1276560505) & 1 & StringResources.Lookup(1276560647) & AppSession.GetDatabase().CDataDB(CStr(GetIssueEndDatePicker().Value), True) & StringResources.Lookup(1276560760) & AppSession.GetDatabase().CDataDB(CStr(GetIssueStartDatePicker().Value), True) & StringResources.Lookup(1276560045))

      criteria &= BuildKindCriteria()

      If GetGroupCodeTextBox().Text <> StringResources.Lookup(1276644933) Then
        If Val(GetGroupCodeTextBox().Text) = 3 Then
          criteria &= StringResources.Lookup(1276560001)
        ElseIf Val(GetGroupCodeTextBox().Text) = 5 Then
          criteria &= StringResources.Lookup(1276559923)
        Else
          criteria &= StringResources.Lookup(1276559977) & Val(GetGroupCodeTextBox().Text)
        End If
      End If

      criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

      Dim period As String
      Dim resultList As NORRARA.Visual.ListView = GetResultListView()
      orderBy = FormStateHelpers.JoinCheckedItemNames(resultList, False, String.Empty)
      SetResultListView(resultList)
      ' The schedule report's fixed leading sort key comes first, then any checked columns after
      ' the separator.
      orderBy = StringResources.Lookup(1276545818) & If(orderBy <> String.Empty, StringResources.Lookup(1276644857), String.Empty) & orderBy

      ' All three segments put the billing address key before the criteria.
      sql = StringResources.Lookup(1276566808) & EnderecoService.BuildKeyString(StringResources.Lookup(1276565155), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Cobranca) & StringResources.Lookup(1276645201) & criteria
      sql &= StringResources.Lookup(1276776033)
      ' The second and third segments put the same trailing fragment after the criteria.
      sql &= StringResources.Lookup(1276566484) & EnderecoService.BuildKeyString(StringResources.Lookup(1276565155), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Cobranca) & StringResources.Lookup(1276645201) & criteria & StringResources.Lookup(1276565604)
      sql &= StringResources.Lookup(1276776033)
      sql &= StringResources.Lookup(1276565592) & EnderecoService.BuildKeyString(StringResources.Lookup(1276565155), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Cobranca) & StringResources.Lookup(1276645201) & criteria & StringResources.Lookup(1276565604)
      sql &= StringResources.Lookup(1276644595) & orderBy

      ' The period text is built before branching, even though only the preview branch uses it.
      period = BuildPeriodText()

      If _isLoaded Then
        ' The subtitle starts with the amount code: when it is blank, a fixed fragment is used,
        ' otherwise Val of the code, a separator and the description, so "15" and "X" give 15, the
        ' separator, then X. The issue date range is added only when the active box is checked,
        ' and the period text comes last. This call passes 1 where the other reports pass -1.
        AppHost.AppSession.PrintPreviewForm().ConfigureSource(StringResources.Lookup(1276569237), sql,
          New String() {StringResources.Lookup(1276644140), StringResources.Lookup(1276644140), StringResources.Lookup(1276829242), StringResources.Lookup(1276829242), StringResources.Lookup(1277042342),
                        StringResources.Lookup(1276844944), New String("@"c, 20) & StringResources.Lookup(1276641638), StringResources.Lookup(1276843871) & ReportHelper.BuildDelimiterText(True),
                        StringResources.Lookup(1276843871) & ReportHelper.BuildDelimiterText(True), StringResources.Lookup(1277051744), StringResources.Lookup(1276843871) & ReportHelper.BuildDelimiterText(True),
                        StringResources.Lookup(1276843871) & ReportHelper.BuildDelimiterText(True), StringResources.Lookup(1276827962)},
          StringResources.Lookup(1276569284) &
            If(GetAmountCodeTextBox().Text = String.Empty, StringResources.Lookup(1276569300), Val(GetAmountCodeTextBox().Text) & StringResources.Lookup(1276868679) & GetAmountDescriptionTextBox().Text) &
            StringResources.Lookup(1276644207) &
            If(GetActiveCheckBox().Checked, StringResources.Lookup(1276569120) & Formatacao.Formata_Data(GetIssueStartDatePicker().Value, Formatacao.FormatoDatas.DataAbreviada) & StringResources.Lookup(1276868679) & Formatacao.Formata_Data(GetIssueEndDatePicker().Value, Formatacao.FormatoDatas.DataAbreviada) & StringResources.Lookup(1276644207), String.Empty) &
            period,
          -1, False, False, True, 0, 1, Nothing, String.Empty, String.Empty)
      Else
        ' Fill gets the same 13-entry format array but no subtitle.
        _reportSender.Fill(StringResources.Lookup(1276569237), sql,
          New String() {StringResources.Lookup(1276644140), StringResources.Lookup(1276644140), StringResources.Lookup(1276829242), StringResources.Lookup(1276829242), StringResources.Lookup(1277042342),
                        StringResources.Lookup(1276844944), New String("@"c, 20) & StringResources.Lookup(1276641638), StringResources.Lookup(1276843871) & ReportHelper.BuildDelimiterText(True),
                        StringResources.Lookup(1276843871) & ReportHelper.BuildDelimiterText(True), StringResources.Lookup(1277051744), StringResources.Lookup(1276843871) & ReportHelper.BuildDelimiterText(True),
                        StringResources.Lookup(1276843871) & ReportHelper.BuildDelimiterText(True), StringResources.Lookup(1276827962)},
          True, True, Nothing)
      End If
    Catch ex As Exception
      Geral.ExibeErros(ex, String.Empty)
    End Try
  End Sub

  ''' <summary>
  ''' Describes one or two date periods for the subtitle.
  ''' </summary>
  Private Function BuildPeriodText() As String
    Dim text As String
    ' When both combos show the same text, only the first pair of pickers is described.
    If GetValueCombo().Text = GetOperatorCombo().Text Then
      text = FormatPeriod(GetValueCombo().Text, GetStartDatePicker().Value, GetEndDatePicker().Value, GetEndDatePicker().Visible)
    Else
      ' Otherwise both periods are joined with the same fragment used before the sort order, and
      ' the result is trimmed.
      text = Trim(FormatPeriod(GetValueCombo().Text, GetStartDatePicker().Value, GetEndDatePicker().Value, GetEndDatePicker().Visible) & StringResources.Lookup(1276644595) &
                  FormatPeriod(GetOperatorCombo().Text, GetStartDatePicker2().Value, GetEndDatePicker2().Value, GetEndDatePicker2().Visible))
    End If
    Return text
  End Function

  ''' <summary>
  ''' Builds one period description from a caption, a start date and an optional end date.
  ''' </summary>
  Private Shared Function FormatPeriod(ByVal caption As String, ByVal startDate As Date, ByVal endDate As Date, ByVal showEnd As Boolean) As String
    ' The end date part is added only when showEnd is true, which callers take from the end
    ' picker's Visible property. With a hidden end picker, the text stops after the start date and
    ' its closing fragment.
    Return caption & StringResources.Lookup(1276569149) & Formatacao.Formata_Data(startDate, Formatacao.FormatoDatas.DataAbreviada) & StringResources.Lookup(1276644207) &
           If(showEnd, StringResources.Lookup(1276569099) & Formatacao.Formata_Data(endDate, Formatacao.FormatoDatas.DataAbreviada) & StringResources.Lookup(1276644207), String.Empty)
  End Function

  ''' <summary>
  ''' Opens the amount editing form and seeds its code box from whichever control is currently in
  ''' use.
  ''' </summary>
  Public Sub PickAmountFilter(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
    With AppHost.AppSession
      Dim frm As Form = .GetRecordEditForm19(), status As Boolean
      status = FormStateHelpers.ShowOrActivateForm(frm, False, False, True, True, StringResources.Lookup(1276645988), Nothing, DialogResult.None)

      .SetForm(DirectCast(frm, RecordEditForm19))
      If Not status Then Exit Sub

      ' When the options list is visible it takes precedence, and the amount code box is ignored.
      If GetOptionsCheckedListBox().Visible Then
        ' A value of zero or less, or non-numeric text, becomes empty. Text "12" becomes 12, while
        ' "0" or "" leaves the box blank.
        AppHost.AppSession.GetRecordEditForm19().CodeTextBox().Text = CStr(If(Val(GetOptionsCheckedListBox().Text) <= 0, String.Empty, CObj(Val(GetOptionsCheckedListBox().Text))))
        Exit Sub
      End If
      ' Reached only when the options list is hidden.
      AppHost.AppSession.GetRecordEditForm19().CodeTextBox().Text = GetAmountCodeTextBox().Text
    End With
  End Sub

  ''' <summary>
  ''' Fills the amount description from a single-field read keyed by Val of the amount code, so a
  ''' blank code looks up key 0. The same description appears in the schedule report's subtitle.
  ''' </summary>
  Private Sub LookUpDescriptionD(ByVal sender As Object, ByVal e As EventArgs)
    GetAmountDescriptionTextBox().Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.Lookup(1276645214), StringResources.Lookup(1276682506), StringResources.Lookup(1276644309) & Val(GetAmountCodeTextBox().Text), False)
  End Sub

  ''' <summary>
  ''' Lets the user fill the amount code box through the lookup dialog.
  ''' </summary>
  Private Sub EditDescriptionField(ByVal sender As Object, ByVal e As EventArgs)
    Dim valueBox As Object = GetAmountCodeTextBox()
    FormStateHelpers.ShowLookupDialog(StringResources.Lookup(1276645988), valueBox, String.Empty, String.Empty, Nothing, String.Empty)
    ' The returned box is cast to a TextBox and stored through the observation box setter.
    SetObservationTextBox(DirectCast(valueBox, NORRARA.Visual.TextBox))
  End Sub

End Class
