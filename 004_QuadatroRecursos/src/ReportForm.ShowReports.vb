' Builds and launches several reports from the filter controls on this form, plus a link handler
' that opens a record editor. Each report method adds up a criteria string from resource-text
' fragments, one for each filled-in control, and passes it through MontaCriteriosSql. It then
' splices that same criteria into several SQL sections joined by a shared separator resource. The
' finished statement, a title and an array of column format strings go to the print preview form's
' ConfigureSource when _previewMode is set, and to _reportRunner.Fill otherwise. Runtime errors
' jump to a local handler that shows them through NORRARA.Geral.ExibeErros, so a failed report is
' abandoned before it is launched.
Partial Public NotInheritable Class ReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Detailed report. It is the only variant that runs a query before building the report SQL, so
    ''' that the matching row count can be written into the final statement.
    ''' </summary>
    Private Sub ShowDetailedReport()

        ' Any runtime error jumps to trata_erro and skips all remaining steps, so neither the
        ' preview nor the runner receives a half-built statement.
        On Error GoTo trata_erro

        Dim criteria As String
        Dim sql As String
        Dim rs As NORRARA.Dados.Recordset

        Dim detailed As Boolean

        ' The checkbox is read once, so the title, the first section and the optional extra
        ' section all follow the same choice.
        detailed = chkDetailed.Checked

        ' Val returns 0 for blank or non-numeric text, so an empty box and an explicit 0 both
        ' leave this filter out; text "12abc" gives Val 12 and appends "12".
        criteria = criteria & If(Val(txtCompanyCode.Text) <> 0, StringResources.GetCachedString(1276190291) & CStr(Val(txtCompanyCode.Text)), "")
        criteria = criteria & If(Val(txtLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190649) & CStr(Val(txtLinkedCode.Text)), "")
        criteria = criteria & If(Val(txtSecondaryLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190689) & CStr(Val(txtSecondaryLinkedCode.Text)), "")
        ' When the combo differs from the marker resource, the flag becomes 1 only if Val of its
        ' text is exactly 1, and 0 otherwise; "1" gives 1, while "2" or non-numeric text gives 0.
        criteria = criteria & If(cboActive.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1276198303) & CStr(If(Val(cboActive.Text) = 1, 1, 0)), "")
        ' Unlike the code fields, this test compares against the marker text, not Val, so a typed
        ' 0 still adds the filter, and non-numeric text adds it with value 0.
        criteria = criteria & If(txtFirstValue.Text = StringResources.GetCachedString(1276644933), "", StringResources.GetCachedString(1276190665) & CStr(Val(txtFirstValue.Text)))
        criteria = criteria & If(txtSecondValue.Text = StringResources.GetCachedString(1276644933), "", StringResources.GetCachedString(1276190518) & CStr(Val(txtSecondValue.Text)))

        criteria = criteria & BuildPeriodCriteria()

        ' This fixed fragment is added with no condition, and only the detailed and group reports
        ' add it.
        criteria = criteria & StringResources.GetCachedString(1276198358)

        ' BuildItemList and BuildTextFilter receive the same resource argument; the category
        ' report passes a different one to both.
        criteria = criteria & BuildItemList(True, StringResources.GetCachedString(1276718919))
        criteria = criteria & BuildTextFilter(StringResources.GetCachedString(1276718919))

        ' The checked-items fragment is used only by the detailed and group reports.
        criteria = criteria & GetCheckedItemsText()

        ' Single quotes are doubled so the search text cannot end the SQL literal early, for
        ' example it's becomes it''s. This pair of wrapper resources differs from the one used by
        ' the summary, category and period reports.
        criteria = criteria & If(txtSearchText.Text = "", "", StringResources.GetCachedString(1277163131) & Replace(txtSearchText.Text, "'", "''") & StringResources.GetCachedString(1276885380))

        ' The raw fragments are converted once here, and the result is reused word for word in
        ' every section below, so all sections filter the same way.
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        Dim recordCount As Integer

        Dim itemsText As String
        ' The separator resource is inserted only when at least one name was joined, so an empty
        ' list leaves only the prefix resource.
        itemsText = FormStateHelpers.JoinCheckedItemNames(_fieldsCheckList, False, "")
        itemsText = StringResources.GetCachedString(1276200475) & If(itemsText <> "", StringResources.GetCachedString(1276644857), "") & itemsText

        ' The count is reset so that, if the count query yields nothing, 0 is embedded in the
        ' statement.
        recordCount = 0
        ' rs is read only when TBExecutaSql returns a positive value; otherwise recordCount stays
        ' 0.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276218960) & criteria, rs, "", False, "", False) > 0 Then

            recordCount = rs.RecordCount

        End If

        ' The middle resource of the first section is chosen by the detailed flag; every section
        ' ends with the converted criteria.
        sql = StringResources.GetCachedString(1276903352) & If(detailed, StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276648305)) & StringResources.GetCachedString(1276219214) & criteria & StringResources.GetCachedString(1276218666)
        ' Detailed mode adds one extra section, separated by the shared separator resource and
        ' filtered by the same criteria.
        If detailed Then

            sql = sql & StringResources.GetCachedString(1276776033)

            sql = sql & StringResources.GetCachedString(1276218639) & criteria
        End If

        sql = sql & StringResources.GetCachedString(1276776033)

        ' The count is written into the statement as literal text, so it reflects the rows found
        ' by the query above at the moment it ran.
        sql = sql & StringResources.GetCachedString(1276218344) & CStr(recordCount) & StringResources.GetCachedString(1276218173) & criteria

        ' Every report appends its items text after this same resource, as the last part of the
        ' statement.
        sql = sql & StringResources.GetCachedString(1276644595) & itemsText

        ' Both destinations get the same title, SQL and format array; only the trailing arguments
        ' differ, so a change to one call must be repeated in the other.
        If _previewMode Then

            ' The fourth format entry is 80 '@' characters followed by a resource suffix; the last
            ' two entries add text from ReportHelper to a resource prefix.
            AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276217467) & If(detailed, StringResources.GetCachedString(1276202814), ""), sql, {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), New String("@"c, 80) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildDelimiterText(True)}, "", -1, False, False, True, 0, -1, Nothing, "", "")
        Else

            _reportRunner.Fill(StringResources.GetCachedString(1276217467) & If(detailed, StringResources.GetCachedString(1276202814), ""), sql, {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), New String("@"c, 80) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildDelimiterText(True)}, True, True, Nothing)

        End If

        ' rs is released on both the normal path and the error path.
        rs = Nothing

        Exit Sub

trata_erro:

        ' After the error is shown, the sub ends without launching any report.
        NORRARA.Geral.ExibeErros(Err.GetException, "")

        rs = Nothing

    End Sub

    ''' <summary>
    ''' Summary report with three sections. It has no active flag, no fixed fragment, no
    ''' checked-items filter and no count query.
    ''' </summary>
    Private Sub ShowSummaryReport2()

        On Error GoTo trata_erro

        Dim criteria As String
        Dim itemsText As String
        Dim sql As String

        ' criteria starts as Nothing, which VB string concatenation treats as empty, so the first
        ' append works without an explicit initialisation.
        criteria = criteria & If(Val(txtCompanyCode.Text) <> 0, StringResources.GetCachedString(1276190291) & CStr(Val(txtCompanyCode.Text)), "")
        criteria = criteria & If(Val(txtLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190649) & CStr(Val(txtLinkedCode.Text)), "")
        criteria = criteria & If(Val(txtSecondaryLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190689) & CStr(Val(txtSecondaryLinkedCode.Text)), "")
        criteria = criteria & If(txtFirstValue.Text = StringResources.GetCachedString(1276644933), "", StringResources.GetCachedString(1276190665) & CStr(Val(txtFirstValue.Text)))
        criteria = criteria & If(txtSecondValue.Text = StringResources.GetCachedString(1276644933), "", StringResources.GetCachedString(1276190518) & CStr(Val(txtSecondValue.Text)))

        criteria = criteria & BuildPeriodCriteria()

        ' Filters are tied to a different key resource than in the detailed report.
        criteria = criteria & BuildItemList(True, StringResources.GetCachedString(1276217738))
        criteria = criteria & BuildTextFilter(StringResources.GetCachedString(1276217738))

        ' This search uses the second pair of wrapper resources, which the category and period
        ' reports share.
        criteria = criteria & If(txtSearchText.Text = "", "", StringResources.GetCachedString(1276189890) & Replace(txtSearchText.Text, "'", "''") & StringResources.GetCachedString(1276189780))

        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        itemsText = FormStateHelpers.JoinCheckedItemNames(_fieldsCheckList, False, "")
        ' The test is written the opposite way to the detailed report, with the same effect: the
        ' separator appears only when names were joined.
        itemsText = StringResources.GetCachedString(1277045744) & If(itemsText = "", "", StringResources.GetCachedString(1276644857)) & itemsText

        sql = StringResources.GetCachedString(1276217836) & criteria

        sql = sql & StringResources.GetCachedString(1276776033)

        ' The middle section wraps the criteria between an opening and a closing resource, unlike
        ' the first and third sections.
        sql = sql & StringResources.GetCachedString(1276221325) & criteria & StringResources.GetCachedString(1276220450)

        sql = sql & StringResources.GetCachedString(1276776033)

        sql = sql & StringResources.GetCachedString(1276220436) & criteria

        sql = sql & StringResources.GetCachedString(1276644595) & itemsText

        If _previewMode Then

            ' The format array has 18 entries, including one made of 40 '@' characters plus a
            ' suffix.
            AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276220070), sql, {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276858993), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276679783), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1277054351), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721)}, "", -1, False, False, True, 0, -1, Nothing, "", "")
        Else

            _reportRunner.Fill(StringResources.GetCachedString(1276220070), sql, {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276858993), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276679783), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1277054351), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721)}, True, True, Nothing)

        End If

        Exit Sub

trata_erro:

        NORRARA.Geral.ExibeErros(Err.GetException, "")

    End Sub

    ''' <summary>
    ''' Opens or brings forward RecordEditForm17 and preloads its code box from the current
    ''' selection.
    ''' </summary>
    Public Sub HandleLinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

        Dim shown As Boolean

        ' The Boolean result gates everything below; if the form is not shown, its code box is
        ' left untouched.
        shown = FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditForm17, False, False, True, True, StringResources.GetCachedString(1276646650), DialogMode.Normal, DialogResult.None)

        If shown Then

            ' A selection equal to the marker resource is not copied, so the editor keeps whatever
            ' its code box already holds.
            If txtSelection.Text <> StringResources.GetCachedString(1276644933) Then

                ' Only the part returned by TrimAtDelimiter is copied into the editor's code box.
                AppHost.AppSession.RecordEditForm17.GetCodeBox.Text = FormStateHelpers.TrimAtDelimiter(txtSelection.Text, True)

            End If

        End If

    End Sub

    ''' <summary>
    ''' Category report with three sections. Its filters use their own key resource, and its middle
    ''' section carries an additional condition.
    ''' </summary>
    Private Sub ShowReportByCategory()

        On Error GoTo trata_erro

        Dim criteria As String
        Dim itemsText As String
        Dim sql As String

        criteria = criteria & If(Val(txtCompanyCode.Text) <> 0, StringResources.GetCachedString(1276190291) & CStr(Val(txtCompanyCode.Text)), "")
        criteria = criteria & If(Val(txtLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190649) & CStr(Val(txtLinkedCode.Text)), "")
        criteria = criteria & If(Val(txtSecondaryLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190689) & CStr(Val(txtSecondaryLinkedCode.Text)), "")
        criteria = criteria & If(txtFirstValue.Text = StringResources.GetCachedString(1276644933), "", StringResources.GetCachedString(1276190665) & CStr(Val(txtFirstValue.Text)))
        criteria = criteria & If(txtSecondValue.Text = StringResources.GetCachedString(1276644933), "", StringResources.GetCachedString(1276190518) & CStr(Val(txtSecondValue.Text)))

        criteria = criteria & BuildPeriodCriteria()

        ' This key resource is used only by this report.
        criteria = criteria & BuildItemList(True, StringResources.GetCachedString(1276736094))
        criteria = criteria & BuildTextFilter(StringResources.GetCachedString(1276736094))

        criteria = criteria & If(txtSearchText.Text = "", "", StringResources.GetCachedString(1276189890) & Replace(txtSearchText.Text, "'", "''") & StringResources.GetCachedString(1276189780))

        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        itemsText = FormStateHelpers.JoinCheckedItemNames(_fieldsCheckList, False, "")
        itemsText = StringResources.GetCachedString(1276220060) & If(itemsText = "", "", StringResources.GetCachedString(1276644857)) & itemsText

        sql = StringResources.GetCachedString(1276220113) & criteria

        sql = sql & StringResources.GetCachedString(1276776033)

        ' The middle section runs MontaCriteriosSql again, this time on the already converted
        ' criteria plus one extra fragment, so only that section gets the extra condition.
        sql = sql & StringResources.GetCachedString(1276219618) & AppSession.GetDatabase().MontaCriteriosSql(criteria & StringResources.GetCachedString(1276219728), True)

        sql = sql & StringResources.GetCachedString(1276776033)

        sql = sql & StringResources.GetCachedString(1276223116) & criteria

        sql = sql & StringResources.GetCachedString(1276644595) & itemsText

        If _previewMode Then

            ' The format array has 16 entries, including two '@'-padded ones, 40 and 10 characters
            ' long.
            AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276223332), sql, {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276858993), New String("@"c, 40) & StringResources.GetCachedString(1276641638), New String("@"c, 10) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276827914), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276827914)}, "", -1, False, False, True, 0, -1, Nothing, "", "")
        Else

            _reportRunner.Fill(StringResources.GetCachedString(1276223320), sql, {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276858993), New String("@"c, 40) & StringResources.GetCachedString(1276641638), New String("@"c, 10) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276827914), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276827914)}, True, True, Nothing)

        End If

        Exit Sub

trata_erro:

        NORRARA.Geral.ExibeErros(Err.GetException, "")

    End Sub

    ''' <summary>
    ''' Period report with just two sections and no active-flag filter.
    ''' </summary>
    Private Sub ShowReportByPeriod()

        On Error GoTo trata_erro

        Dim criteria As String
        Dim itemsText As String
        Dim sql As String

        ' criteria is cleared explicitly here, unlike in the summary and category reports.
        criteria = ""

        criteria = criteria & If(Val(txtCompanyCode.Text) <> 0, StringResources.GetCachedString(1276190291) & CStr(Val(txtCompanyCode.Text)), "")
        criteria = criteria & If(Val(txtLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190649) & CStr(Val(txtLinkedCode.Text)), "")
        criteria = criteria & If(Val(txtSecondaryLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190689) & CStr(Val(txtSecondaryLinkedCode.Text)), "")
        criteria = criteria & If(txtFirstValue.Text = StringResources.GetCachedString(1276644933), "", StringResources.GetCachedString(1276190665) & CStr(Val(txtFirstValue.Text)))
        criteria = criteria & If(txtSecondValue.Text = StringResources.GetCachedString(1276644933), "", StringResources.GetCachedString(1276190518) & CStr(Val(txtSecondValue.Text)))

        criteria = criteria & BuildPeriodCriteria()

        criteria = criteria & BuildItemList(True, StringResources.GetCachedString(1276718919))

        criteria = criteria & BuildTextFilter(StringResources.GetCachedString(1276718919))

        criteria = criteria & If(txtSearchText.Text = "", "", StringResources.GetCachedString(1276189890) & Replace(txtSearchText.Text, "'", "''") & StringResources.GetCachedString(1276189780))

        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        itemsText = FormStateHelpers.JoinCheckedItemNames(_fieldsCheckList, False, "")
        ' This items-text prefix resource is also used by the group report.
        itemsText = StringResources.GetCachedString(1277063655) & If(itemsText = "", "", StringResources.GetCachedString(1276644857)) & itemsText

        sql = StringResources.GetCachedString(1276222600) & criteria

        sql = sql & StringResources.GetCachedString(1276776033)

        ' The second section and the items text are appended in a single statement.
        sql = sql & StringResources.GetCachedString(1276222091) & criteria & StringResources.GetCachedString(1276644595) & itemsText

        If _previewMode Then

            ' The format array has 17 entries.
            AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276222235), sql, {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276680094), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276836773), StringResources.GetCachedString(1276680094), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1277068487), StringResources.GetCachedString(1276844944)}, "", -1, False, False, True, 0, -1, Nothing, "", "")
        Else

            _reportRunner.Fill(StringResources.GetCachedString(1276222235), sql, {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276680094), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276836773), StringResources.GetCachedString(1276680094), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1277068487), StringResources.GetCachedString(1276844944)}, True, True, Nothing)

        End If

        Exit Sub

trata_erro:

        NORRARA.Geral.ExibeErros(Err.GetException, "")

    End Sub

    ''' <summary>
    ''' Group report. It uses the same filter set as the detailed report, including the active flag,
    ''' the fixed fragment, the checked items and the alternate search wrappers, but has no count
    ''' query and only two sections.
    ''' </summary>
    Private Sub ShowReportByGroup()

        On Error GoTo trata_erro

        Dim criteria As String
        Dim itemsText As String
        Dim sql As String

        criteria = ""

        criteria = criteria & If(Val(txtCompanyCode.Text) <> 0, StringResources.GetCachedString(1276190291) & CStr(Val(txtCompanyCode.Text)), "")
        criteria = criteria & If(Val(txtLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190649) & CStr(Val(txtLinkedCode.Text)), "")
        criteria = criteria & If(Val(txtSecondaryLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190689) & CStr(Val(txtSecondaryLinkedCode.Text)), "")
        criteria = criteria & If(cboActive.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1276198303) & CStr(If(Val(cboActive.Text) = 1, 1, 0)), "")
        criteria = criteria & If(txtFirstValue.Text = StringResources.GetCachedString(1276644933), "", StringResources.GetCachedString(1276190665) & CStr(Val(txtFirstValue.Text)))
        criteria = criteria & If(txtSecondValue.Text = StringResources.GetCachedString(1276644933), "", StringResources.GetCachedString(1276190518) & CStr(Val(txtSecondValue.Text)))

        criteria = criteria & BuildPeriodCriteria()

        criteria = criteria & StringResources.GetCachedString(1276198358)

        criteria = criteria & BuildItemList(True, StringResources.GetCachedString(1276718919))

        criteria = criteria & BuildTextFilter(StringResources.GetCachedString(1276718919))

        criteria = criteria & GetCheckedItemsText()

        ' This uses the same search wrapper pair as the detailed report, which differs from the
        ' summary, category and period reports.
        criteria = criteria & If(txtSearchText.Text = "", "", StringResources.GetCachedString(1277163131) & Replace(txtSearchText.Text, "'", "''") & StringResources.GetCachedString(1276885380))

        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        itemsText = FormStateHelpers.JoinCheckedItemNames(_fieldsCheckList, False, "")
        itemsText = StringResources.GetCachedString(1277063655) & If(itemsText <> "", StringResources.GetCachedString(1276644857), "") & itemsText

        ' The first section closes the criteria with a trailing resource, and the second section
        ' ends at the criteria.
        sql = StringResources.GetCachedString(1276222287) & criteria & StringResources.GetCachedString(1276221733)

        sql = sql & StringResources.GetCachedString(1276776033)

        sql = sql & StringResources.GetCachedString(1276225203) & criteria

        sql = sql & StringResources.GetCachedString(1276644595) & itemsText

        If _previewMode Then

            ' Eight format entries; the last two are identical, each built from a resource prefix
            ' plus BuildDelimiterText(True).
            AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276225490), sql, {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276643175), StringResources.GetCachedString(1276858993), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276834650) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildDelimiterText(True)}, "", -1, False, False, True, 0, -1, Nothing, "", "")
        Else

            _reportRunner.Fill(StringResources.GetCachedString(1276225490), sql, {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276643175), StringResources.GetCachedString(1276858993), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276834650) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildDelimiterText(True)}, True, True, Nothing)

        End If

        Exit Sub

trata_erro:

        NORRARA.Geral.ExibeErros(Err.GetException, "")

    End Sub

End Class
