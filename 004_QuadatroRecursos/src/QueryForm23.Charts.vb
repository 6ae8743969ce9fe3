' Builds the reports behind this query form from its filter controls: a chart with one series per
' group and one point per month, plus summary, yearly and monthly tabular reports. Each method
' first assembles a criteria string with one fragment per filled-in control, doubling single
' quotes in free text, optionally appends a canceled-records date range, and passes the result
' through MontaCriteriosSql. The chart path runs one grouped query, totals its rows, rewinds, and
' then runs one query per group per month. The tabular paths join the criteria into a multi-part
' SQL text and add an ordering from the checked list items. They then send it either to the shared
' print preview (when IsLoaded) or to the form's own renderer.
Imports NORRARA.Dados
Imports NORRARA.Formatacao
Imports NORRARA.Geral
Imports NORRARA.Numeros
Imports NORRARA.Visual

Partial Public NotInheritable Class QueryForm23
    Inherits System.Windows.Forms.Form

#Region "Variáveis Privadas"

#End Region
#Region "Métodos Privados"

    ''' <summary>
    ''' Returns True once every group row has been added as a series. Returns False when the main
    ''' query yields no rows or any exception is raised, and hides the progress popup on both
    ''' failure paths so it is not left on screen.
    ''' </summary>
    Private Function BuildChartReport() As Boolean

        ' Starts False; the Select Case below sets it to True only on a Yes answer.
        Dim usePlanned As Boolean = False
        Dim mainRs As Recordset
        Dim criteria As String
        Dim palette As NORRARA.Visual.ColorPalette
        Dim monthRs As Recordset
        Dim totalSpent As Double
        Dim monthIndex As Integer
        Dim monthValue As Double

        Try

            ' TBExecutaSql fills these recordsets; mainRs is read right after its call. monthRs is
            ' refilled by each monthly query and reset to Nothing after every use.
            mainRs = Nothing
            monthRs = Nothing

            Dim sql As String, message As String
            Dim monthDate As Date
            Dim totalPlanned As Double
            Dim groupName As String

            ' The answer decides which of the two amount columns each monthly point plots, which
            ' overall total a series percentage is based on, and which title suffix is passed to
            ' BeginChart.
            Dim answer As MsgBoxResult = NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276268321), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, String.Empty)

            Select Case answer
                Case MsgBoxResult.Yes
                    usePlanned = True
                Case MsgBoxResult.No
                    usePlanned = False
            End Select

            ' A fragment is added only when its control holds a value. Numeric boxes are tested
            ' with Val, so '0' or 'abc' add nothing while '12abc' filters on 12. Free text has
            ' single quotes doubled before it is placed between its delimiter fragments. The
            ' document box is wrapped in CarLike on both sides.
            criteria = String.Concat(New String() {
                If(Val(GetCustomerBox().Text) <> 0.0, String.Concat(StringResources.GetCachedString(1277052218), CStr(Val(GetCustomerBox().Text))), String.Empty),
                If(Val(GetDescriptionToBox().Text) <> 0.0, String.Concat(StringResources.GetCachedString(1276146076), CStr(Val(GetDescriptionToBox().Text))), String.Empty),
                If(Val(GetAgreementTypeBox().Text) <> 0.0, String.Concat(StringResources.GetCachedString(1276273968), CStr(Val(GetAgreementTypeBox().Text))), String.Empty),
                If(Trim(GetSearchTextBox().Text) = String.Empty, String.Empty, String.Concat(StringResources.GetCachedString(1276273946), Replace(GetSearchTextBox().Text, "'", "''"), StringResources.GetCachedString(1276645316))),
                GetCodeDescription(),
                If(GetDocumentToBox().Text <> String.Empty, String.Concat(New String() {StringResources.GetCachedString(1276273985), AppSession.GetDatabase().CarLike, Replace(GetDocumentToBox().Text, "'", "''"), AppSession.GetDatabase().CarLike, StringResources.GetCachedString(1276645316)}), String.Empty),
                BuildPeriodClause(),
                GetSituationFilter(),
                If(GetProposalBox().Text = String.Empty, String.Empty, String.Concat(StringResources.GetCachedString(1276276438), Replace(GetProposalBox().Text, "'", "''"), StringResources.GetCachedString(1276885380)))})
            ' When the include-canceled box is checked, a range built from two pickers is
            ' appended. Each picker value is turned into a database date literal by CDataDB.
            criteria &= If(Not GetIncludeCanceledCheck().Checked, String.Empty, String.Concat(New String() {StringResources.GetCachedString(1276283005), AppSession.GetDatabase().CDataDB(CStr(GetBasePlanFromPicker().Value), True), StringResources.GetCachedString(1276284565), AppSession.GetDatabase().CDataDB(CStr(GetIssueStartPicker().Value), True), StringResources.GetCachedString(1276284612)}))
            ' Only the chart path appends GetCheckedItemsFilter's text to the criteria, behind a
            ' joining fragment. The tabular reports use the checked names only for ordering.
            criteria = String.Concat(criteria, StringResources.GetCachedString(1276644595), GetCheckedItemsFilter())
            criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

            Dim series As List(Of KeyValuePair(Of String, Double))

            ' This answer only adds one optional fragment to the main grouped query. The per-month
            ' queries below do not use it.
            Dim onlyActive As Boolean = NORRARA.Geral.MsgBox_Pergunta(StringResources.GetCachedString(1276268374), MsgBoxStyle.OkOnly, String.Empty)

            ' The main query's rows drive both the totals pass and the series pass, so its columns
            ' must include the group name, the code field and both amount columns read below.
            sql = String.Concat(New String() {StringResources.GetCachedString(1276903352), If(onlyActive, StringResources.GetCachedString(1276267679), String.Empty), StringResources.GetCachedString(1276283178), AppSession.GetDatabase().MontaCriteriosSql(criteria, True), StringResources.GetCachedString(1276286513)})

            ' A count of zero or less means there is nothing to chart. The user is warned and
            ' False is returned before BeginChart is ever called.
            If AppSession.GetDatabase().TBExecutaSql(sql, mainRs, String.Empty, False, String.Empty, False) <= 0 Then

                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276267852), MsgBoxStyle.Exclamation, String.Empty)

                AppSession.ProgressPopup.Hide(True)

                Return False

            End If

            ' First pass: sum both amount columns over all group rows. These totals are the bases
            ' for each series' percentage, and the first total is also shown in the chart message.
            totalSpent = 0.0
            totalPlanned = 0.0

            Do While Not mainRs.EOF

                totalSpent += NORRARA.Numeros.ValorSngDouble(mainRs.Value(StringResources.GetCachedString(1276893796)))
                totalPlanned += NORRARA.Numeros.ValorSngDouble(mainRs.Value(StringResources.GetCachedString(1276267185)))

                mainRs.MoveNext()

            Loop

            ' The period text puts the end picker's value first and the start picker's second. The
            ' overall first-column total follows it, formatted to two decimals by ReportHelper.
            message = String.Concat(New String() {StringResources.GetCachedString(1276267197), CStr(GetEndDatePicker().Value), StringResources.GetCachedString(1277059770), CStr(GetStartDatePicker().Value), StringResources.GetCachedString(1276644135)})

            message = String.Concat(message, StringResources.GetCachedString(1276267160), ReportHelper.FormatTwoDecimals(CStr(totalSpent), String.Empty), StringResources.GetCachedString(1276267244))

            ' The chart is begun once, before the popup opens and before any AddSeries call in the
            ' loop below.
            AppHost.AppSession.GetChartBuilder().BeginChart(CType(1, NORRARA.Visual.Chart.enChartType), String.Concat(StringResources.GetCachedString(1276286855), If(usePlanned, StringResources.GetCachedString(1276267027), StringResources.GetCachedString(1276267068))), True, message)

            ' The popup is sized to the number of group rows, matching the one Update call made
            ' per row at the end of the loop.
            AppSession.ProgressPopup.Show(mainRs.RecordCount, String.Empty, String.Empty, True, True)

            ' The totals loop left mainRs at EOF. Without this rewind the second pass would add no
            ' series at all.
            mainRs.MoveFirst()

            ' Palette colours are consumed in order across groups, starting from Blue.
            palette = New NORRARA.Visual.ColorPalette(System.Drawing.KnownColor.Blue)

            Do While Not mainRs.EOF

                groupName = CStr(mainRs.Value(StringResources.GetCachedString(1276684478)))

                series = New List(Of KeyValuePair(Of String, Double))

                ' One point per month, inclusive of both ends. Abs makes the count independent of
                ' which picker is earlier. For example, an end month of January and a start month
                ' of April in the same year give DateDiff 3, so indices 0..3 produce four points
                ' counted forward from the end picker's month.
                For monthIndex = 0 To CInt(Math.Abs(DateDiff(DateInterval.Month, GetEndDatePicker().Value, GetStartDatePicker().Value)))

                    ' Adds monthIndex months to the end picker's date, then converts through its
                    ' OLE Automation value and back to a Date.
                    monthDate = Date.FromOADate(Math.Abs(DateAdd(DateInterval.Month, monthIndex, GetEndDatePicker().Value).ToOADate()))

                    ' The per-month query narrows the shared criteria by month number, year and
                    ' the current group name (quotes doubled). Each point therefore reflects only
                    ' that group's rows in that calendar month.
                    sql = String.Concat(StringResources.GetCachedString(1276286956), AppSession.GetDatabase().MontaCriteriosSql(String.Concat(New String() {criteria, StringResources.GetCachedString(1276286189), CStr(Month(monthDate)), StringResources.GetCachedString(1276286170), CStr(Year(monthDate)), StringResources.GetCachedString(1276276438), Replace(groupName, "'", "''"), StringResources.GetCachedString(1276645316)}), True))

                    ' Reset per month so a month whose query returns no rows plots as zero rather
                    ' than the previous month's value.
                    monthValue = 0.0

                    If AppSession.GetDatabase().TBExecutaSql(sql, monthRs, String.Empty, True, String.Empty, False) > 0 Then

                        ' Yes plots the first amount column (the one summed into totalSpent); No
                        ' plots the second (summed into totalPlanned).
                        If usePlanned Then

                            monthValue = CDbl(NORRARA.Numeros.ValorSngDouble(monthRs.Value(StringResources.GetCachedString(1276893796))))

                        Else

                            monthValue = CDbl(NORRARA.Numeros.ValorSngDouble(monthRs.Value(StringResources.GetCachedString(1276267185))))

                        End If

                    Else

                        monthValue = 0.0

                    End If

                    ' Released each month so the next TBExecutaSql call receives Nothing, as
                    ' mainRs did.
                    monthRs = Nothing

                    ' Point label is the abbreviated month name, a separator fragment, then the
                    ' year. Under an English culture, month 3 gives 'Mar' followed by the
                    ' separator and the year.
                    series.Add(New KeyValuePair(Of String, Double)(String.Concat(MonthName(Month(monthDate), True), StringResources.GetCachedString(1276685616), CStr(monthDate.Year)), monthValue))

                Next

                ' Legend text joins the group name, the code field formatted by FormatEx with a
                ' 15-character '@' mask, and this group's share. It ends with both amount columns.
                ' The share comes from CalculaBasePercentual: with Yes it uses totalSpent and the
                ' row's first column, with No it uses totalPlanned and the row's second column.
                Dim seriesLabel As String = String.Concat(New String() {
                    StringResources.GetCachedString(1276645193),
                    groupName,
                    StringResources.GetCachedString(1276645201),
                    Trim(NORRARA.Formatacao.FormatEx(CStr(mainRs.Value(StringResources.GetCachedString(1276857142))), String.Concat(New String("@"c, 15), StringResources.GetCachedString(1276641638)), False, True, False, False)),
                    StringResources.GetCachedString(1276641789),
                    ReportHelper.FormatTwoDecimals(CStr(If(usePlanned, NORRARA.Numeros.CalculaBasePercentual(totalSpent, CDbl(NORRARA.Numeros.ValorSngDouble(mainRs.Value(StringResources.GetCachedString(1276893796))))), NORRARA.Numeros.CalculaBasePercentual(totalPlanned, CDbl(NORRARA.Numeros.ValorSngDouble(mainRs.Value(StringResources.GetCachedString(1276267185))))))), String.Empty),
                    StringResources.GetCachedString(1276266679),
                    ReportHelper.FormatUnitCell(CStr(mainRs.Value(StringResources.GetCachedString(1276267185))), String.Empty, True),
                    StringResources.GetCachedString(1276266625),
                    ReportHelper.FormatTwoDecimals(CStr(mainRs.Value(StringResources.GetCachedString(1276893796))), String.Empty)})

                ' Skips colours whose ContrastColorRange is below 0.3. The loop stops at the
                ' palette's last colour, so that colour is used even if it falls under the
                ' threshold.
                Do While Not palette.IsLast() AndAlso NORRARA.Visual.ColorPalette.ContrastColorRange(System.Drawing.Color.FromKnownColor(palette.Color())) < 0.3

                    palette.NextColor(False)

                Loop

                ' Hands the month list, the chosen colour and the legend to the chart builder; the
                ' final argument is passed as 2.
                AppHost.AppSession.GetChartBuilder().AddSeries(series, palette.Color(), seriesLabel, 2)

                ' Advances after use so the next group starts its contrast search from a different
                ' colour.
                palette.NextColor(False)

                ' A fresh list is created at the top of each iteration, so the list given to
                ' AddSeries is not refilled for the next group.
                series = Nothing

                ' MoveNext comes before the popup update, so the popup reflects groups already
                ' finished.
                mainRs.MoveNext()

                AppSession.ProgressPopup.Update(-1, String.Empty, False)

            Loop

            ' Normal completion hides the popup and drops both recordset references before
            ' reporting success.
            AppSession.ProgressPopup.Hide(True)

            mainRs = Nothing
            monthRs = Nothing

            Return True

        Catch ex As Exception

            ' Any exception raised after the popup was shown, including one from a monthly query,
            ' ends here. The popup is hidden, the error is shown and False is returned.
            AppSession.ProgressPopup.Hide(True)

            NORRARA.Geral.ExibeErros(ex, String.Empty)

            Return False

        End Try

    End Function

    ''' <summary>
    ''' Runs on the form's Load event. Errors jump to L0, which sets _queryFailed and shows the
    ''' error instead of propagating it, so callers learn of failure through that flag.
    ''' </summary>
    Private Sub ShowSummaryReport() Handles MyBase.Load

        On Error GoTo L0

        Dim sql As String

        ' Uses the same fragments as the chart criteria, except that the proposal fragment has its
        ' own opening and closing text and no checked-items filter is added.
        Dim criteria As String = String.Concat(New String() {
            If(Val(GetCustomerBox().Text) <> 0.0, String.Concat(StringResources.GetCachedString(1277052218), CStr(Val(GetCustomerBox().Text))), String.Empty),
            If(Val(GetDescriptionToBox().Text) <> 0.0, String.Concat(StringResources.GetCachedString(1276146076), CStr(Val(GetDescriptionToBox().Text))), String.Empty),
            If(Val(GetAgreementTypeBox().Text) <> 0.0, String.Concat(StringResources.GetCachedString(1276273968), CStr(Val(GetAgreementTypeBox().Text))), String.Empty),
            If(Trim(GetSearchTextBox().Text) = String.Empty, String.Empty, String.Concat(StringResources.GetCachedString(1276273946), Replace(GetSearchTextBox().Text, "'", "''"), StringResources.GetCachedString(1276645316))),
            GetCodeDescription(),
            If(GetDocumentToBox().Text <> String.Empty, String.Concat(New String() {StringResources.GetCachedString(1276273985), AppSession.GetDatabase().CarLike, Replace(GetDocumentToBox().Text, "'", "''"), AppSession.GetDatabase().CarLike, StringResources.GetCachedString(1276645316)}), String.Empty),
            BuildPeriodClause(),
            GetSituationFilter(),
            If(GetProposalBox().Text = String.Empty, String.Empty, String.Concat(StringResources.GetCachedString(1276273321), Replace(GetProposalBox().Text, "'", "''"), StringResources.GetCachedString(1276189780)))})

        ' Same optional canceled range as the chart, but joined with this report's own fragments.
        criteria &= If(Not GetIncludeCanceledCheck().Checked, String.Empty, String.Concat(New String() {StringResources.GetCachedString(1276273210), AppSession.GetDatabase().CDataDB(CStr(GetBasePlanFromPicker().Value), True), StringResources.GetCachedString(1276273640), AppSession.GetDatabase().CDataDB(CStr(GetIssueStartPicker().Value), True), StringResources.GetCachedString(1276273445)}))

        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        Dim orderBy As String

        Dim resultList As NORRARA.Visual.ListView = GetResultList()

        ' The checked item names become the sort tail. The list is passed back through
        ' SetResultList after its names are read.
        Dim checkedNames As String = FormStateHelpers.JoinCheckedItemNames(resultList, False, String.Empty)

        SetResultList(resultList)

        orderBy = checkedNames

        ' The fixed leading sort text always comes first. The separator is added only when names
        ' exist, so with nothing checked the ordering is just the fixed part with no dangling
        ' separator.
        orderBy = String.Concat(StringResources.GetCachedString(1277063655), If(orderBy <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty), orderBy)

        ' The query has two parts joined by a fixed fragment. Both use the same BuildKeyString
        ' result and the same criteria, and the second part also embeds two CDataDB() values.
        sql = String.Concat(StringResources.GetCachedString(1276285954), EnderecoService.BuildKeyString(StringResources.GetCachedString(1276927322), CType(5, EnderecoService.TipoEntidade), CType(3, EnderecoService.TipoRegistro)), StringResources.GetCachedString(1276645201), criteria)

        sql &= StringResources.GetCachedString(1276776033)

        sql = String.Concat(New String() {sql, StringResources.GetCachedString(1276285683), AppSession.GetDatabase().CDataDB(), StringResources.GetCachedString(1276644857), AppSession.GetDatabase().CDataDB(), StringResources.GetCachedString(1276285651), EnderecoService.BuildKeyString(StringResources.GetCachedString(1276927322), CType(5, EnderecoService.TipoEntidade), CType(3, EnderecoService.TipoRegistro)), StringResources.GetCachedString(1276645201), criteria})

        ' Ordering goes last, after a joining fragment, so it applies to the combined text.
        sql = String.Concat(sql, StringResources.GetCachedString(1276644595), orderBy)

        ' Both branches pass the same title, SQL and format array. A column change must therefore
        ' be made in both calls or preview and renderer will disagree.
        If IsLoaded Then

            Dim preview As PrintPreviewForm = AppHost.AppSession.PrintPreviewForm()

            ' The format array is positional, with ten entries here, one per report column.
            ' Entries built from N '@' characters plus a suffix are masks of that length (40 and
            ' 15).
            preview.ConfigureSource(StringResources.GetCachedString(1276285840), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276829225), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276833962), String.Concat(StringResources.GetCachedString(1276843871), ReportHelper.BuildDelimiterText(True)), StringResources.GetCachedString(1276858993), String.Concat(New String("@"c, 40), StringResources.GetCachedString(1276641638)), StringResources.GetCachedString(1277051744), String.Concat(New String("@"c, 15), StringResources.GetCachedString(1276641638))}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

            Exit Sub

        End If

        _reportRenderer.Fill(StringResources.GetCachedString(1276285840), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276829225), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276833962), String.Concat(StringResources.GetCachedString(1276843871), ReportHelper.BuildDelimiterText(True)), StringResources.GetCachedString(1276858993), String.Concat(New String("@"c, 40), StringResources.GetCachedString(1276641638)), StringResources.GetCachedString(1277051744), String.Concat(New String("@"c, 15), StringResources.GetCachedString(1276641638))}, True, True, Nothing)

        Exit Sub

L0:

        _queryFailed = True
        ' Err.GetException turns the On Error state into an Exception for ExibeErros.
        Dim ex As Exception = Err.GetException()

        NORRARA.Geral.ExibeErros(ex, String.Empty)

    End Sub

    ''' <summary>
    ''' Same flow as the summary report but with a three-part query. It has no Handles clause, so it
    ''' runs only when called.
    ''' </summary>
    Private Sub ShowYearlyReport()

        On Error GoTo L0

        Dim sql As String

        ' Adds GetSituationDescription after the code fragment, which the summary report does not.
        Dim criteria As String = String.Concat(New String() {
            If(Val(GetCustomerBox().Text) <> 0.0, String.Concat(StringResources.GetCachedString(1277052218), CStr(Val(GetCustomerBox().Text))), String.Empty),
            If(Val(GetDescriptionToBox().Text) <> 0.0, String.Concat(StringResources.GetCachedString(1276146076), CStr(Val(GetDescriptionToBox().Text))), String.Empty),
            If(Val(GetAgreementTypeBox().Text) <> 0.0, String.Concat(StringResources.GetCachedString(1276273968), CStr(Val(GetAgreementTypeBox().Text))), String.Empty),
            If(Trim(GetSearchTextBox().Text) = String.Empty, String.Empty, String.Concat(StringResources.GetCachedString(1276273946), Replace(GetSearchTextBox().Text, "'", "''"), StringResources.GetCachedString(1276645316))),
            GetCodeDescription(),
            GetSituationDescription(),
            If(GetDocumentToBox().Text <> String.Empty, String.Concat(New String() {StringResources.GetCachedString(1276273985), AppSession.GetDatabase().CarLike, Replace(GetDocumentToBox().Text, "'", "''"), AppSession.GetDatabase().CarLike, StringResources.GetCachedString(1276645316)}), String.Empty),
            BuildPeriodClause(),
            GetSituationFilter(),
            If(GetProposalBox().Text = String.Empty, String.Empty, String.Concat(StringResources.GetCachedString(1276276438), Replace(GetProposalBox().Text, "'", "''"), StringResources.GetCachedString(1276885380)))})

        criteria &= If(Not GetIncludeCanceledCheck().Checked, String.Empty, String.Concat(New String() {StringResources.GetCachedString(1276273210), AppSession.GetDatabase().CDataDB(CStr(GetBasePlanFromPicker().Value), True), StringResources.GetCachedString(1276273640), AppSession.GetDatabase().CDataDB(CStr(GetIssueStartPicker().Value), True), StringResources.GetCachedString(1276273445)}))

        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        Dim orderBy As String

        Dim resultList As NORRARA.Visual.ListView = GetResultList()

        Dim checkedNames As String = FormStateHelpers.JoinCheckedItemNames(resultList, False, String.Empty)

        SetResultList(resultList)

        orderBy = checkedNames

        ' Same rule as the summary ordering: the separator appears only when checked names exist.
        orderBy = String.Concat(StringResources.GetCachedString(1276266643), If(orderBy <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty), orderBy)

        ' Every part of the three-part query repeats the full criteria, so a filter change affects
        ' all parts alike.
        sql = String.Concat(StringResources.GetCachedString(1276285951), criteria)

        sql &= StringResources.GetCachedString(1276776033)

        sql = String.Concat(sql, StringResources.GetCachedString(1276285054), criteria, StringResources.GetCachedString(1276288661))

        sql &= StringResources.GetCachedString(1276776033)

        ' The third part embeds a date fifty years after today, converted by CDataDB into a
        ' database literal, before the criteria.
        sql = String.Concat(New String() {sql, StringResources.GetCachedString(1276270552), AppSession.GetDatabase().CDataDB(CStr(DateAdd(DateInterval.Year, 50.0, Today)), True), StringResources.GetCachedString(1276288705), criteria})

        sql = String.Concat(sql, StringResources.GetCachedString(1276644595), orderBy)

        If IsLoaded Then

            Dim preview As PrintPreviewForm = AppHost.AppSession.PrintPreviewForm()

            ' Eleven positional format entries; the masks use 29 '@' characters, and four entries
            ' combine fixed text with ReportHelper padding or delimiter output.
            preview.ConfigureSource(StringResources.GetCachedString(1276288801), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276834912), String.Concat(New String("@"c, 29), StringResources.GetCachedString(1276641638)), StringResources.GetCachedString(1276844944), String.Concat(StringResources.GetCachedString(1276843871), ReportHelper.BuildPaddedUnitText(False, True)), String.Concat(StringResources.GetCachedString(1276834650), ReportHelper.BuildDelimiterText(True)), String.Concat(StringResources.GetCachedString(1276843871), ReportHelper.BuildPaddedUnitText(False, True)), String.Concat(StringResources.GetCachedString(1276834650), ReportHelper.BuildDelimiterText(True))}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

            Exit Sub

        End If

        _reportRenderer.Fill(StringResources.GetCachedString(1276288801), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276834912), String.Concat(New String("@"c, 29), StringResources.GetCachedString(1276641638)), StringResources.GetCachedString(1276844944), String.Concat(StringResources.GetCachedString(1276843871), ReportHelper.BuildPaddedUnitText(False, True)), String.Concat(StringResources.GetCachedString(1276834650), ReportHelper.BuildDelimiterText(True)), String.Concat(StringResources.GetCachedString(1276843871), ReportHelper.BuildPaddedUnitText(False, True)), String.Concat(StringResources.GetCachedString(1276834650), ReportHelper.BuildDelimiterText(True))}, True, True, Nothing)

        Exit Sub

L0:

        ' Flags the failure for callers, then shows the error; the report is not filled.
        _queryFailed = True
        Dim ex As Exception = Err.GetException()

        NORRARA.Geral.ExibeErros(ex, String.Empty)

    End Sub

    ''' <summary>
    ''' Same flow with a two-part query. The customer fragment uses a different opening text from
    ''' the other reports, and the canceled-range closing fragments match the chart's rather than
    ''' the summary's.
    ''' </summary>
    Private Sub ShowMonthlyReport()

        On Error GoTo L0

        Dim sql As String

        Dim criteria As String = String.Concat(New String() {
            If(Val(GetCustomerBox().Text) <> 0.0, String.Concat(StringResources.GetCachedString(1276276467), CStr(Val(GetCustomerBox().Text))), String.Empty),
            If(Val(GetDescriptionToBox().Text) <> 0.0, String.Concat(StringResources.GetCachedString(1276146076), CStr(Val(GetDescriptionToBox().Text))), String.Empty),
            If(Val(GetAgreementTypeBox().Text) <> 0.0, String.Concat(StringResources.GetCachedString(1276273968), CStr(Val(GetAgreementTypeBox().Text))), String.Empty),
            If(Trim(GetSearchTextBox().Text) = String.Empty, String.Empty, String.Concat(StringResources.GetCachedString(1276273946), Replace(GetSearchTextBox().Text, "'", "''"), StringResources.GetCachedString(1276645316))),
            GetCodeDescription(),
            GetSituationDescription(),
            If(GetDocumentToBox().Text <> String.Empty, String.Concat(New String() {StringResources.GetCachedString(1276273985), AppSession.GetDatabase().CarLike, Replace(GetDocumentToBox().Text, "'", "''"), AppSession.GetDatabase().CarLike, StringResources.GetCachedString(1276645316)}), String.Empty),
            BuildPeriodClause(),
            GetSituationFilter(),
            If(GetProposalBox().Text = String.Empty, String.Empty, String.Concat(StringResources.GetCachedString(1276276438), Replace(GetProposalBox().Text, "'", "''"), StringResources.GetCachedString(1276885380)))})

        ' Only added when the include-canceled box is checked; the same two pickers supply the
        ' range.
        criteria &= If(Not GetIncludeCanceledCheck().Checked, String.Empty, String.Concat(New String() {StringResources.GetCachedString(1276273210), AppSession.GetDatabase().CDataDB(CStr(GetBasePlanFromPicker().Value), True), StringResources.GetCachedString(1276284565), AppSession.GetDatabase().CDataDB(CStr(GetIssueStartPicker().Value), True), StringResources.GetCachedString(1276284612)}))

        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        Dim orderBy As String

        Dim resultList As NORRARA.Visual.ListView = GetResultList()

        Dim checkedNames As String = FormStateHelpers.JoinCheckedItemNames(resultList, False, String.Empty)

        SetResultList(resultList)

        orderBy = checkedNames

        ' Fixed sort text first, then the checked names only when there are any.
        orderBy = String.Concat(StringResources.GetCachedString(1276288787), If(orderBy <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty), orderBy)

        sql = String.Concat(StringResources.GetCachedString(1276288888), criteria)

        sql &= StringResources.GetCachedString(1276776033)

        ' The second part repeats the criteria and closes with its own fragment before the
        ' ordering is appended.
        sql = String.Concat(sql, StringResources.GetCachedString(1276288313), criteria, StringResources.GetCachedString(1276287591))

        sql = String.Concat(sql, StringResources.GetCachedString(1276644595), orderBy)

        If IsLoaded Then

            Dim preview As PrintPreviewForm = AppHost.AppSession.PrintPreviewForm()

            ' Twelve positional format entries: masks of 13, 13, 40 and 20 '@' characters, and two
            ' entries built with BuildPaddedUnitText(True, True).
            preview.ConfigureSource(StringResources.GetCachedString(1276287571), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276858993), String.Concat(New String("@"c, 13), StringResources.GetCachedString(1276641638)), String.Concat(New String("@"c, 13), StringResources.GetCachedString(1276641638)), String.Concat(New String("@"c, 40), StringResources.GetCachedString(1276641638)), StringResources.GetCachedString(1276844944), String.Concat(StringResources.GetCachedString(1276843871), ReportHelper.BuildPaddedUnitText(True, True)), String.Concat(StringResources.GetCachedString(1276843871), ReportHelper.BuildPaddedUnitText(True, True)), String.Concat(New String("@"c, 20), StringResources.GetCachedString(1276641638))}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

            Exit Sub

        End If

        _reportRenderer.Fill(StringResources.GetCachedString(1276287571), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276858993), String.Concat(New String("@"c, 13), StringResources.GetCachedString(1276641638)), String.Concat(New String("@"c, 13), StringResources.GetCachedString(1276641638)), String.Concat(New String("@"c, 40), StringResources.GetCachedString(1276641638)), StringResources.GetCachedString(1276844944), String.Concat(StringResources.GetCachedString(1276843871), ReportHelper.BuildPaddedUnitText(True, True)), String.Concat(StringResources.GetCachedString(1276843871), ReportHelper.BuildPaddedUnitText(True, True)), String.Concat(New String("@"c, 20), StringResources.GetCachedString(1276641638))}, True, True, Nothing)

        Exit Sub

L0:

        ' Same failure handling as the other reports: set _queryFailed, then show the error
        ' through ExibeErros.
        _queryFailed = True
        Dim ex As Exception = Err.GetException()

        NORRARA.Geral.ExibeErros(ex, String.Empty)

    End Sub

#End Region
End Class
