' Builds a filtered, ordered query string from the form's filter controls and sends it, with a
' report identifier and a positional format array, either to the preview form or to _reportRunner,
' depending on _previewMode. All six methods follow the same path. First they collect criteria
' fragments from the text boxes and the Build* helpers, then pass them once through the database
' object's MontaCriteriosSql. Next they join the names checked in _fieldsCheckList into ordering
' text, and finally splice criteria and ordering between fixed resource fragments. The methods
' differ in fragments, key fields, format arrays and whether BuildNameFilter contributes. They
' only read form controls and fields, so call order does not matter; the totals report also runs
' on the form's Load event.
Partial Public NotInheritable Class ReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds three segments that share one keyField and one address key, each filtered by the same
    ''' processed criteria. Only this method and PrintPeriodReport include BuildNameFilter in their
    ''' criteria.
    ''' </summary>
    Private Sub PrintDetailedReport()
        ' Any runtime error below jumps to TrataErro. The Exit Sub placed before the label keeps
        ' the handler from running after a successful print.
        On Error GoTo TrataErro

        Dim criteria As String
        Dim sql As String

        ' Val yields 0 for empty or non-numeric text, so a blank code adds no filter, and a code
        ' of 0 cannot be filtered on. Leading digits are kept, so "12ab" gives 12, appended after
        ' fragment 1276190291.
        criteria = If(Val(txtCompanyCode.Text) = 0, String.Empty, StringResources.GetCachedString(1276190291) & Val(txtCompanyCode.Text))

        ' Each linked code is tested on its own with the same Val-equals-zero rule, so either,
        ' both or neither clause can appear.
        criteria &= If(Val(txtLinkedCode.Text) = 0, String.Empty, StringResources.GetCachedString(1276190649) & Val(txtLinkedCode.Text)) & If(Val(txtSecondaryLinkedCode.Text) = 0, String.Empty, StringResources.GetCachedString(1276190689) & Val(txtSecondaryLinkedCode.Text))
        ' The two value boxes are skipped only when their text equals resource 1276644933. Any
        ' other text adds a clause, even text Val reads as 0, unlike the code boxes above. Single
        ' quotes in the search text are doubled so they stay inside the quoted literal: O'Neil
        ' becomes O''Neil, placed between fragments 1276189890 and 1276189780. Fragments appear in
        ' criteria in the order they are concatenated here.
        criteria &= If(txtFirstValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190665) & Val(txtFirstValue.Text)) & If(txtSecondValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190518) & Val(txtSecondValue.Text)) & BuildPeriodCriteria() & BuildItemList(True, StringResources.GetCachedString(1276718919)) & BuildTextFilter(StringResources.GetCachedString(1276718919)) & If(txtSearchText.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276189890) & txtSearchText.Text.Replace("'", "''") & StringResources.GetCachedString(1276189780)) & BuildNameFilter()
        ' Processing happens once, before the query is assembled, because the same resulting text
        ' is embedded in all three segments below.
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        ' Joins the names of the checked entries in _fieldsCheckList. This report passes False as
        ' the flag, whereas PrintDataReport passes True.
        Dim orderBy As String = FormStateHelpers.JoinCheckedItemNames(_fieldsCheckList, False, String.Empty)

        ' The separator is added only when something is checked. With nothing checked the result
        ' is just fragment 1276182296; with joined text J it is 1276182296, then 1276644857, then
        ' J.
        orderBy = StringResources.GetCachedString(1276182296) & If(orderBy = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & orderBy

        ' Inserted into every segment below, so changing this resource changes the key used by all
        ' three.
        Dim keyField = StringResources.GetCachedString(1276190114)
        ' BuildKeyString is called with the same arguments in each segment, so every segment gets
        ' the same address key. The criteria follow fragment 1276645201, and fragment 1276776033
        ' closes the segment.
        sql = StringResources.GetCachedString(1276190096) & keyField & StringResources.GetCachedString(1276190020) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276189615), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276645201) & criteria & StringResources.GetCachedString(1276776033)
        ' Same shape as the first segment with different fragments, plus fragment 1276188768
        ' before the closing 1276776033.
        sql &= StringResources.GetCachedString(1276189587) & keyField & StringResources.GetCachedString(1276189460) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276189615), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276645201) & criteria & StringResources.GetCachedString(1276188768) & StringResources.GetCachedString(1276776033)
        ' Only the last segment receives the ordering text, after fragment 1276644595, so the
        ' ordering is applied once at the very end.
        sql &= StringResources.GetCachedString(1276189090) & keyField & StringResources.GetCachedString(1276189132) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276189615), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276645201) & criteria & StringResources.GetCachedString(1276644595) & orderBy

        ' Both branches pass the same identifier, query text and format array, so any edit to one
        ' call must be repeated in the other.
        If _previewMode Then
            ' The nine-entry format array is positional. Its last entry is forty "@" characters
            ' followed by fragment 1276641638.
            AppHost.AppSession.PrintPreviewForm().ConfigureSource(StringResources.GetCachedString(1276192291), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276829225), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1277035345), New String("@"c, 40) & StringResources.GetCachedString(1276641638)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            ' Sends the same identifier, query and nine-entry format array as the preview branch,
            ' with two True flags and Nothing as the final argument.
            _reportRunner.Fill(StringResources.GetCachedString(1276192291), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276829225), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1277035345), New String("@"c, 40) & StringResources.GetCachedString(1276641638)}, True, True, Nothing)
        End If

        Exit Sub

TrataErro:
        ' Shows the exception through ExibeErros and then returns normally, so the caller is not
        ' told the report failed.
        NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)

    End Sub

    ''' <summary>
    ''' Uses the same criteria as the detailed report minus BuildNameFilter, a different keyField,
    ''' segments without the address key, and a ten-entry format array.
    ''' </summary>
    Private Sub PrintSummaryReport()
        ' Errors jump to TrataErro; the Exit Sub keeps the handler from running on success.
        On Error GoTo TrataErro

        Dim criteria As String
        Dim sql As String

        ' Same Val rule as the detailed report: empty, non-numeric or zero codes add no clause.
        criteria = If(Val(txtCompanyCode.Text) = 0, String.Empty, StringResources.GetCachedString(1276190291) & Val(txtCompanyCode.Text))
        criteria &= If(Val(txtLinkedCode.Text) = 0, String.Empty, StringResources.GetCachedString(1276190649) & Val(txtLinkedCode.Text)) & If(Val(txtSecondaryLinkedCode.Text) = 0, String.Empty, StringResources.GetCachedString(1276190689) & Val(txtSecondaryLinkedCode.Text))
        ' Identical to the detailed report's third criteria step except that BuildNameFilter is
        ' not appended.
        criteria &= If(txtFirstValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190665) & Val(txtFirstValue.Text)) & If(txtSecondValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190518) & Val(txtSecondValue.Text)) & BuildPeriodCriteria() & BuildItemList(True, StringResources.GetCachedString(1276718919)) & BuildTextFilter(StringResources.GetCachedString(1276718919)) & If(txtSearchText.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276189890) & txtSearchText.Text.Replace("'", "''") & StringResources.GetCachedString(1276189780))
        ' Run once so that all three segments embed identical criteria.
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        Dim orderBy As String = FormStateHelpers.JoinCheckedItemNames(_fieldsCheckList, False, String.Empty)

        ' Uses the same ordering prefix, 1276182296, as the detailed report, with separator
        ' 1276644857 only when entries are checked.
        orderBy = StringResources.GetCachedString(1276182296) & If(orderBy = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & orderBy

        ' A different key resource from the detailed report, shared by the three segments below.
        Dim keyField = StringResources.GetCachedString(1276192282)
        ' Unlike the detailed report, the criteria follow the key fragments directly, with no
        ' address key in between.
        sql = StringResources.GetCachedString(1276192334) & keyField & StringResources.GetCachedString(1276192514) & criteria & StringResources.GetCachedString(1276776033)
        ' Fragment 1276191251 sits between the criteria and the segment separator 1276776033.
        sql &= StringResources.GetCachedString(1276191817) & keyField & StringResources.GetCachedString(1276192204) & criteria & StringResources.GetCachedString(1276191251) & StringResources.GetCachedString(1276776033)
        ' The final segment begins with the same fragment 1276189090 as the detailed report and is
        ' the only one given the ordering text.
        sql &= StringResources.GetCachedString(1276189090) & keyField & StringResources.GetCachedString(1276191304) & criteria & StringResources.GetCachedString(1276644595) & orderBy

        If _previewMode Then
            ' Ten entries: the same as the detailed array plus a third 1276832721 before
            ' 1277035345. The Fill call must match this array.
            AppHost.AppSession.PrintPreviewForm().ConfigureSource(StringResources.GetCachedString(1276190853), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276829225), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1277035345), New String("@"c, 40) & StringResources.GetCachedString(1276641638)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            ' Sends the same ten-entry array as the preview branch.
            _reportRunner.Fill(StringResources.GetCachedString(1276190853), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276829225), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1277035345), New String("@"c, 40) & StringResources.GetCachedString(1276641638)}, True, True, Nothing)
        End If

        Exit Sub

TrataErro:
        ' Reports the error and returns; nothing is rethrown.
        NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)

    End Sub

    ''' <summary>
    ''' Builds one statement with no segment separators and orders by the joined checked names
    ''' without any fixed prefix.
    ''' </summary>
    Private Sub PrintDataReport()

        ' Errors jump to TrataErro; the Exit Sub skips the handler on success.
        On Error GoTo TrataErro

        Dim criteria As String
        Dim sql As String

        criteria = If(Val(txtCompanyCode.Text) = 0, String.Empty, StringResources.GetCachedString(1276190291) & Val(txtCompanyCode.Text))
        criteria &= If(Val(txtLinkedCode.Text) = 0, String.Empty, StringResources.GetCachedString(1276190649) & Val(txtLinkedCode.Text)) & If(Val(txtSecondaryLinkedCode.Text) = 0, String.Empty, StringResources.GetCachedString(1276190689) & Val(txtSecondaryLinkedCode.Text))
        ' Same criteria sequence as PrintSummaryReport, without BuildNameFilter.
        criteria &= If(txtFirstValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190665) & Val(txtFirstValue.Text)) & If(txtSecondValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190518) & Val(txtSecondValue.Text)) & BuildPeriodCriteria() & BuildItemList(True, StringResources.GetCachedString(1276718919)) & BuildTextFilter(StringResources.GetCachedString(1276718919)) & If(txtSearchText.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276189890) & txtSearchText.Text.Replace("'", "''") & StringResources.GetCachedString(1276189780))
        ' The processed criteria appear only once in this method's query.
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        ' Passes True as the flag, unlike the other reports. The result is appended as-is, with no
        ' prefix or separator added.
        Dim orderBy As String = FormStateHelpers.JoinCheckedItemNames(_fieldsCheckList, True, String.Empty)

        ' CDataDB() is fetched twelve times, each time through a fresh GetDatabase() call, and
        ' spliced between fixed fragments. The criteria come after fragment 1276193699, then
        ' 1276644595 and the ordering text.
        sql = StringResources.GetCachedString(1276190946) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276190776) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276191116) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276191072) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276194548) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276194376) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276194780) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276193968) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276193796) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276194200) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276194157) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276193482) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276193699) & criteria & StringResources.GetCachedString(1276644595) & orderBy

        If _previewMode Then
            ' Sixteen positional entries. The second is twenty-five "@" characters followed by
            ' fragment 1276641638, and nine 1276192784 entries follow it.
            AppHost.AppSession.PrintPreviewForm().ConfigureSource(StringResources.GetCachedString(1276193012), sql, New String() {StringResources.GetCachedString(1276192769), New String("@"c, 25) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276192784), StringResources.GetCachedString(1276192784), StringResources.GetCachedString(1276192784), StringResources.GetCachedString(1276192784), StringResources.GetCachedString(1276192784), StringResources.GetCachedString(1276192784), StringResources.GetCachedString(1276192784), StringResources.GetCachedString(1276192784), StringResources.GetCachedString(1276192784), StringResources.GetCachedString(1276192797), StringResources.GetCachedString(1276192797), StringResources.GetCachedString(1276192797), StringResources.GetCachedString(1276848256), StringResources.GetCachedString(1276192797)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            ' The Fill branch repeats the sixteen-entry array exactly.
            _reportRunner.Fill(StringResources.GetCachedString(1276193012), sql, New String() {StringResources.GetCachedString(1276192769), New String("@"c, 25) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276192784), StringResources.GetCachedString(1276192784), StringResources.GetCachedString(1276192784), StringResources.GetCachedString(1276192784), StringResources.GetCachedString(1276192784), StringResources.GetCachedString(1276192784), StringResources.GetCachedString(1276192784), StringResources.GetCachedString(1276192784), StringResources.GetCachedString(1276192784), StringResources.GetCachedString(1276192797), StringResources.GetCachedString(1276192797), StringResources.GetCachedString(1276192797), StringResources.GetCachedString(1276848256), StringResources.GetCachedString(1276192797)}, True, True, Nothing)
        End If

        Exit Sub

TrataErro:
        ' Shows the error and returns normally.
        NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)

    End Sub

    ''' <summary>
    ''' Two segments, each carrying the address key and the same criteria. BuildNameFilter is
    ''' included, and the ordering prefix is 1277063655.
    ''' </summary>
    Private Sub PrintPeriodReport()

        ' Errors jump to TrataErro; the Exit Sub skips the handler on success.
        On Error GoTo TrataErro

        Dim criteria As String
        Dim sql As String

        criteria = If(Val(txtCompanyCode.Text) = 0, String.Empty, StringResources.GetCachedString(1276190291) & Val(txtCompanyCode.Text))
        criteria &= If(Val(txtLinkedCode.Text) = 0, String.Empty, StringResources.GetCachedString(1276190649) & Val(txtLinkedCode.Text)) & If(Val(txtSecondaryLinkedCode.Text) = 0, String.Empty, StringResources.GetCachedString(1276190689) & Val(txtSecondaryLinkedCode.Text))
        ' Same sequence as the detailed report, including BuildNameFilter at the end.
        criteria &= If(txtFirstValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190665) & Val(txtFirstValue.Text)) & If(txtSecondValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190518) & Val(txtSecondValue.Text)) & BuildPeriodCriteria() & BuildItemList(True, StringResources.GetCachedString(1276718919)) & BuildTextFilter(StringResources.GetCachedString(1276718919)) & If(txtSearchText.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276189890) & txtSearchText.Text.Replace("'", "''") & StringResources.GetCachedString(1276189780)) & BuildNameFilter()
        ' Run once; both segments below embed this result.
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        Dim orderBy As String = FormStateHelpers.JoinCheckedItemNames(_fieldsCheckList, False, String.Empty)

        ' Same join rule as the detailed report but a different fixed prefix. With nothing checked
        ' only 1277063655 remains.
        orderBy = StringResources.GetCachedString(1277063655) & If(orderBy = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & orderBy

        ' First segment: fragment 1276192879, the Cliente/Principal address key, fragment
        ' 1276645201, then criteria.
        sql = StringResources.GetCachedString(1276192879) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276189615), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276645201) & criteria
        ' The separator goes between the two segments and is not added after the last one.
        sql &= StringResources.GetCachedString(1276776033)
        ' Second segment repeats the address key and criteria, and alone carries the ordering
        ' text.
        sql &= StringResources.GetCachedString(1276196530) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276189615), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276645201) & criteria & StringResources.GetCachedString(1276644595) & orderBy

        If _previewMode Then
            ' Ten positional entries, including two padded ones: thirty-seven "@" characters, then
            ' twenty, each followed by fragment 1276641638.
            AppHost.AppSession.PrintPreviewForm().ConfigureSource(StringResources.GetCachedString(1276196782), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276829225), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1277035345), New String("@"c, 37) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277035345), New String("@"c, 20) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277042342)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            ' Same ten-entry array as the preview branch.
            _reportRunner.Fill(StringResources.GetCachedString(1276196782), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276829225), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1277035345), New String("@"c, 37) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277035345), New String("@"c, 20) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277042342)}, True, True, Nothing)
        End If

        Exit Sub

TrataErro:
        ' Shows the error and returns normally.
        NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)

    End Sub

    ''' <summary>
    ''' There is no On Error handler here, so an exception from this method reaches its caller
    ''' instead of ExibeErros. Its criteria also always include one fixed fragment.
    ''' </summary>
    Private Sub SendCriteriaReport()

        Dim criteria As String = If(Val(txtCompanyCode.Text) = 0, String.Empty, StringResources.GetCachedString(1276190291) & Val(txtCompanyCode.Text))

        criteria &= If(Val(txtLinkedCode.Text) = 0, String.Empty, StringResources.GetCachedString(1276190649) & Val(txtLinkedCode.Text)) & If(Val(txtSecondaryLinkedCode.Text) = 0, String.Empty, StringResources.GetCachedString(1276190689) & Val(txtSecondaryLinkedCode.Text))
        ' Same sequence as the summary report; BuildNameFilter is not used.
        criteria &= If(txtFirstValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190665) & Val(txtFirstValue.Text)) & If(txtSecondValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190518) & Val(txtSecondValue.Text)) & BuildPeriodCriteria() & BuildItemList(True, StringResources.GetCachedString(1276718919)) & BuildTextFilter(StringResources.GetCachedString(1276718919)) & If(txtSearchText.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276189890) & txtSearchText.Text.Replace("'", "''") & StringResources.GetCachedString(1276189780))

        ' Appended after the user-driven fragments and before processing, so this clause is
        ' present even when every filter box is empty.
        criteria &= StringResources.GetCachedString(1276196756)
        ' Both segments below embed this processed text.
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        Dim orderBy As String = FormStateHelpers.JoinCheckedItemNames(_fieldsCheckList, False, String.Empty)
        Dim sql As String

        ' Shares the 1277063655 ordering prefix with the period and totals reports.
        orderBy = StringResources.GetCachedString(1277063655) & If(orderBy = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & orderBy

        ' Neither segment uses a keyField or an address key; the criteria follow the opening
        ' fragment directly.
        sql = StringResources.GetCachedString(1276196625) & criteria
        sql &= StringResources.GetCachedString(1276776033)
        ' Only the second segment carries the ordering text, after fragment 1276644595.
        sql &= StringResources.GetCachedString(1276196271) & criteria & StringResources.GetCachedString(1276644595) & orderBy

        If _previewMode Then
            ' Eleven positional entries, with thirty and twenty "@" padding entries. The last one,
            ' 1277050649, appears in no other report here.
            AppHost.AppSession.PrintPreviewForm().ConfigureSource(StringResources.GetCachedString(1276195518), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276829225), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1277035345), New String("@"c, 30) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277035345), New String("@"c, 20) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277042342), StringResources.GetCachedString(1277050649)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            ' Same eleven-entry array as the preview branch.
            _reportRunner.Fill(StringResources.GetCachedString(1276195518), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276829225), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1277035345), New String("@"c, 30) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277035345), New String("@"c, 20) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277042342), StringResources.GetCachedString(1277050649)}, True, True, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Handles MyBase.Load, so it runs whenever the form loads, using whatever the filter controls
    ''' contain at that moment, as well as when called directly.
    ''' </summary>
    Private Sub PrintTotalsReport() Handles MyBase.Load

        ' Errors jump to TrataErro; the Exit Sub skips the handler on success.
        On Error GoTo TrataErro

        Dim criteria As String
        Dim sql As String

        criteria = If(Val(txtCompanyCode.Text) = 0, String.Empty, StringResources.GetCachedString(1276190291) & Val(txtCompanyCode.Text))
        criteria &= If(Val(txtLinkedCode.Text) = 0, String.Empty, StringResources.GetCachedString(1276190649) & Val(txtLinkedCode.Text)) & If(Val(txtSecondaryLinkedCode.Text) = 0, String.Empty, StringResources.GetCachedString(1276190689) & Val(txtSecondaryLinkedCode.Text))
        ' Same sequence as the summary report, without BuildNameFilter.
        criteria &= If(txtFirstValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190665) & Val(txtFirstValue.Text)) & If(txtSecondValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190518) & Val(txtSecondValue.Text)) & BuildPeriodCriteria() & BuildItemList(True, StringResources.GetCachedString(1276718919)) & BuildTextFilter(StringResources.GetCachedString(1276718919)) & If(txtSearchText.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276189890) & txtSearchText.Text.Replace("'", "''") & StringResources.GetCachedString(1276189780))
        ' Run once; both segments embed this result.
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        Dim orderBy As String = FormStateHelpers.JoinCheckedItemNames(_fieldsCheckList, False, String.Empty)

        ' With nothing checked the ordering text is only fragment 1277063655.
        orderBy = StringResources.GetCachedString(1277063655) & If(orderBy = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & orderBy

        ' Same two-segment layout as SendCriteriaReport, with different opening fragments and no
        ' fixed criteria clause.
        sql = StringResources.GetCachedString(1276195576) & criteria
        sql &= StringResources.GetCachedString(1276776033)
        ' The second segment alone receives the ordering text.
        sql &= StringResources.GetCachedString(1276195805) & criteria & StringResources.GetCachedString(1276644595) & orderBy

        If _previewMode Then
            ' Nine positional entries, with two padded entries of thirty-seven "@" characters each
            ' followed by fragment 1276641638. There is no 1276832721 entry, unlike the other
            ' reports.
            AppHost.AppSession.PrintPreviewForm().ConfigureSource(StringResources.GetCachedString(1276195010), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276829225), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1277035345), New String("@"c, 37) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277035345), New String("@"c, 37) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277042342)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            ' The Fill call repeats the nine-entry array.
            _reportRunner.Fill(StringResources.GetCachedString(1276195010), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276829225), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1277035345), New String("@"c, 37) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277035345), New String("@"c, 37) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277042342)}, True, True, Nothing)
        End If

        Exit Sub

TrataErro:
        ' Shows the error and returns, so a failure during form Load does not stop the form from
        ' loading.
        NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)

    End Sub

End Class
