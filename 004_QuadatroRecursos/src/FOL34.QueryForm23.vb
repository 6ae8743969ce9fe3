Imports NORRARA

Partial Public NotInheritable Class QueryForm23
    Inherits Form

#Region " Declarations "
#End Region

#Region " Gerar relatorio "
    ''' <summary>
    ''' Builds a filtered SQL query from the form's controls and sends it to one of two outputs.
    ''' Each filter adds a clause only when its control holds a value. The finished criteria string
    ''' goes into both halves of the query, which are joined by a cached fragment and then ordered.
    ''' When IsLoaded is True the SQL configures the shared print preview form; otherwise it fills
    ''' _reportRenderer.
    ''' </summary>
    Private Sub ShowFilteredReport()
        ' Any exception raised while building or sending the query jumps to terro. This sets
        ' _queryFailed and shows the error, so nothing reaches the caller.
        On Error GoTo terro

        Dim criteria As String

        ' Numeric boxes are read with Val, which takes only the leading number. For example,
        ' "12abc" gives 12, while "" and "abc" give 0. A result of 0 skips the filter, so a code
        ' of 0 cannot be searched for. Text values have single quotes doubled ("a'b" becomes
        ' "a''b") before they are embedded. The first filter and search boxes are trimmed before
        ' the empty test, but the search text itself is inserted untrimmed. The document-to and
        ' extra filter boxes are not trimmed, so a box holding only spaces still adds a clause.
        criteria = If(Val(GetCustomerBox().Text) <> 0, StringResources.GetCachedString(1277052218) & Val(GetCustomerBox().Text), String.Empty) & If(Val(GetDescriptionToBox().Text) <> 0, StringResources.GetCachedString(1276146076) & Val(GetDescriptionToBox().Text), String.Empty) & If(Val(GetThirdCodeBox().Text) <> 0, StringResources.GetCachedString(1276273968) & Val(GetThirdCodeBox().Text), String.Empty) & If(Trim(GetFirstFilterBox().Text) <> String.Empty, StringResources.GetCachedString(1276295686) & AppSession.GetDatabase().CarLike & Trim(GetFirstFilterBox().Text).Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & If(Trim(GetSearchTextBox().Text) <> String.Empty, StringResources.GetCachedString(1276273946) & GetSearchTextBox().Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), String.Empty) & If(GetDocumentToBox().Text <> String.Empty, StringResources.GetCachedString(1276273985) & AppSession.GetDatabase().CarLike & GetDocumentToBox().Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & BuildPeriodClause() & GetSituationFilter() & If(GetExtraFilterBox().Text <> String.Empty, StringResources.GetCachedString(1276273321) & GetExtraFilterBox().Text.Replace("'", "''") & StringResources.GetCachedString(1276189780), String.Empty)
        ' This adds a clause only when the include-canceled check is ticked. The clause holds both
        ' picker values, each turned to text with CStr and then passed to CDataDB with True.
        criteria = criteria & If(GetIncludeCanceledCheck().Checked = False, String.Empty, StringResources.GetCachedString(1276273210) & AppSession.GetDatabase().CDataDB(CStr(GetFirstDatePicker().Value), True) & StringResources.GetCachedString(1276273640) & AppSession.GetDatabase().CDataDB(CStr(GetIssueStartPicker().Value), True) & StringResources.GetCachedString(1276273445))
        ' GetCodeDescription's text always goes last, after the optional picker clause.
        criteria = criteria & GetCodeDescription()

        ' MontaCriteriosSql runs once, over the fully joined criteria. Any piece appended after
        ' this line would not pass through it.
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        Dim orderBy As String

        ' Organiza
        Dim resultList As NORRARA.Visual.ListView = GetResultList()
        ' The ordering columns are the names of the checked items in the result list. The list is
        ' read here and written back with SetResultList before being used further.
        orderBy = FormStateHelpers.JoinCheckedItemNames(resultList, False, String.Empty)
        SetResultList(resultList)

        Dim orderClause As String

        ' The order clause always starts with the fixed fragment. The separator is added only when
        ' orderBy is non-empty, so with no checked items the clause is the fixed fragment alone.
        orderClause = StringResources.GetCachedString(1277063655) & If(orderBy <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & orderBy
        Dim sql As String

        ' BuildKeyString is called with the same arguments here and in the second half, so both
        ' halves use one key expression.
        sql = StringResources.GetCachedString(1276295781) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276927322), EnderecoService.TipoEntidade.todosWercsFC, EnderecoService.TipoRegistro.semCodigo) & StringResources.GetCachedString(1276295336) & criteria
        sql = sql & StringResources.GetCachedString(1276776033)
        ' The second half calls CDataDB with no arguments twice and repeats the same criteria, so
        ' every filter applies to both halves.
        sql = sql & StringResources.GetCachedString(1276295414) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276644857) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276295382) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276927322), EnderecoService.TipoEntidade.todosWercsFC, EnderecoService.TipoRegistro.semCodigo) & StringResources.GetCachedString(1276645201) & criteria
        sql = sql & StringResources.GetCachedString(1276644595) & orderClause
        ' Both destinations receive the same title key, SQL and format array. Only the trailing
        ' arguments differ between ConfigureSource and Fill.
        If IsLoaded = True Then
            Dim preview As PrintPreviewForm = AppHost.AppSession.PrintPreviewForm()
            ' This ten-entry array includes entries made of 28, 15 and 20 '@' characters followed
            ' by a cached string. The else branch passes the identical array, so any change to an
            ' entry must be made in both places.
            Call preview.ConfigureSource(StringResources.GetCachedString(1276295578), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276858993), New String("@"c, 28) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276858993), New String("@"c, 15) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), New String("@"c, 20) & StringResources.GetCachedString(1276641638)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            Call _reportRenderer.Fill(StringResources.GetCachedString(1276295578), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276858993), New String("@"c, 28) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276858993), New String("@"c, 15) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), New String("@"c, 20) & StringResources.GetCachedString(1276641638)}, True, True, Nothing)
        End If
        ' Returning here keeps the normal path from falling into terro, which would set
        ' _queryFailed after a successful run.
        Return

terro:
        ' The flag is set before Geral.ExibeErros shows the exception taken from Err.
        _queryFailed = True
        Geral.ExibeErros(Err.GetException(), String.Empty)
    End Sub

    ''' <summary>
    ''' Follows the same steps as ShowFilteredReport, with these differences. It skips the first
    ''' filter box. It uses other cached fragments around the extra filter and the picker clause.
    ''' Its SQL opens with a single cached fragment and has no BuildKeyString call. It has no error
    ''' handler, so exceptions go to the caller and _queryFailed is left unchanged.
    ''' </summary>
    Private Sub ShowSimpleReport()
        Dim criteria As String

        ' These are the same rules as in ShowFilteredReport: Val values of 0 are skipped and
        ' single quotes are doubled. The first filter box is not read here.
        criteria = If(Val(GetCustomerBox().Text) <> 0, StringResources.GetCachedString(1277052218) & Val(GetCustomerBox().Text), String.Empty) & If(Val(GetDescriptionToBox().Text) <> 0, StringResources.GetCachedString(1276146076) & Val(GetDescriptionToBox().Text), String.Empty) & If(Val(GetThirdCodeBox().Text) <> 0, StringResources.GetCachedString(1276273968) & Val(GetThirdCodeBox().Text), String.Empty) & If(Trim(GetSearchTextBox().Text) <> String.Empty, StringResources.GetCachedString(1276273946) & GetSearchTextBox().Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), String.Empty) & If(GetDocumentToBox().Text <> String.Empty, StringResources.GetCachedString(1276273985) & AppSession.GetDatabase().CarLike & GetDocumentToBox().Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & BuildPeriodClause() & GetSituationFilter() & If(GetExtraFilterBox().Text <> String.Empty, StringResources.GetCachedString(1276295626) & GetExtraFilterBox().Text.Replace("'", "''") & StringResources.GetCachedString(1276189780), String.Empty)
        criteria = criteria & If(GetIncludeCanceledCheck().Checked = False, String.Empty, StringResources.GetCachedString(1276289214) & AppSession.GetDatabase().CDataDB(CStr(GetFirstDatePicker().Value), True) & StringResources.GetCachedString(1276284565) & AppSession.GetDatabase().CDataDB(CStr(GetIssueStartPicker().Value), True) & StringResources.GetCachedString(1276284612))
        criteria = criteria & GetCodeDescription()

        ' As in the other builders, MontaCriteriosSql runs once over the joined criteria before it
        ' is placed twice in the SQL.
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        Dim orderBy As String

        ' Organiza
        Dim resultList As NORRARA.Visual.ListView = GetResultList()
        ' The result list is read, its checked item names are joined for ordering, and the list is
        ' written back.
        orderBy = FormStateHelpers.JoinCheckedItemNames(resultList, False, String.Empty)
        SetResultList(resultList)

        Dim orderClause As String

        orderClause = StringResources.GetCachedString(1277063655) & If(orderBy <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & orderBy
        Dim sql As String

        ' The first half is only a cached fragment plus criteria. The same criteria reappears in
        ' the second half below.
        sql = StringResources.GetCachedString(1276295496) & criteria
        sql = sql & StringResources.GetCachedString(1276776033)
        sql = sql & StringResources.GetCachedString(1276295414) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276644857) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276299175) & criteria
        sql = sql & StringResources.GetCachedString(1276644595) & orderClause
        If IsLoaded = True Then
            Dim preview As PrintPreviewForm = AppHost.AppSession.PrintPreviewForm()
            ' This eight-entry array includes entries of 40 and 26 '@' characters plus a cached
            ' string. The Fill branch repeats it exactly.
            Call preview.ConfigureSource(StringResources.GetCachedString(1276299009), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276858993), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), New String("@"c, 26) & StringResources.GetCachedString(1276641638)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            Call _reportRenderer.Fill(StringResources.GetCachedString(1276299009), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276858993), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), New String("@"c, 26) & StringResources.GetCachedString(1276641638)}, True, True, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Builds a query like ShowFilteredReport's, but uses a cached field list in the first half.
    ''' That list is wrapped in extra fragments when output goes to the preview with _printMode
    ''' equal to 1. Errors go to terro as in ShowFilteredReport.
    ''' </summary>
    Private Sub ShowReportWithHeader()
        On Error GoTo terro
        Dim criteria As String

        ' This matches ShowFilteredReport's criteria except for the cached fragment that opens the
        ' extra filter clause.
        criteria = If(Val(GetCustomerBox().Text) <> 0, StringResources.GetCachedString(1277052218) & Val(GetCustomerBox().Text), String.Empty) & If(Val(GetDescriptionToBox().Text) <> 0, StringResources.GetCachedString(1276146076) & Val(GetDescriptionToBox().Text), String.Empty) & If(Val(GetThirdCodeBox().Text) <> 0, StringResources.GetCachedString(1276273968) & Val(GetThirdCodeBox().Text), String.Empty) & If(Trim(GetFirstFilterBox().Text) <> String.Empty, StringResources.GetCachedString(1276295686) & AppSession.GetDatabase().CarLike & Trim(GetFirstFilterBox().Text).Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & If(Trim(GetSearchTextBox().Text) <> String.Empty, StringResources.GetCachedString(1276273946) & GetSearchTextBox().Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), String.Empty) & If(GetDocumentToBox().Text <> String.Empty, StringResources.GetCachedString(1276273985) & AppSession.GetDatabase().CarLike & GetDocumentToBox().Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & BuildPeriodClause() & GetSituationFilter() & If(GetExtraFilterBox().Text <> String.Empty, StringResources.GetCachedString(1276281263) & GetExtraFilterBox().Text.Replace("'", "''") & StringResources.GetCachedString(1276189780), String.Empty)
        criteria = criteria & If(GetIncludeCanceledCheck().Checked = False, String.Empty, StringResources.GetCachedString(1276273210) & AppSession.GetDatabase().CDataDB(CStr(GetFirstDatePicker().Value), True) & StringResources.GetCachedString(1276273640) & AppSession.GetDatabase().CDataDB(CStr(GetIssueStartPicker().Value), True) & StringResources.GetCachedString(1276273445))
        criteria = criteria & GetCodeDescription()

        ' All criteria pieces, including GetCodeDescription's text, are joined before this single
        ' MontaCriteriosSql call.
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)
        Dim orderBy As String

        ' Organiza
        Dim resultList As NORRARA.Visual.ListView = GetResultList()
        ' The checked result list items give the ordering names, and the list is stored back with
        ' SetResultList.
        orderBy = FormStateHelpers.JoinCheckedItemNames(resultList, False, String.Empty)
        SetResultList(resultList)

        Dim orderClause As String

        ' As before, the separator appears only when at least one item is checked.
        orderClause = StringResources.GetCachedString(1277063655) & If(orderBy <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & orderBy
        Dim fieldList As String

        fieldList = StringResources.GetCachedString(1276122800)
        ' The wrapping needs both conditions: a loaded preview and _printMode equal to 1. With
        ' Fill, or any other mode, the bare field list is used.
        If IsLoaded = True And _printMode = 1 Then
            fieldList = StringResources.GetCachedString(1276299130) & fieldList & StringResources.GetCachedString(1276679010)
        End If


        Dim sql As String

        ' The field list appears only in this first half. The second half uses its own fixed
        ' fragments with the same key expression and criteria.
        sql = StringResources.GetCachedString(1276299099) & fieldList & StringResources.GetCachedString(1276298724) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276927322), EnderecoService.TipoEntidade.todosWercsFC, EnderecoService.TipoRegistro.semCodigo) & StringResources.GetCachedString(1276297919) & criteria
        sql = sql & StringResources.GetCachedString(1276776033)
        ' The second half calls CDataDB with no arguments only once and repeats the same criteria.
        sql = sql & StringResources.GetCachedString(1276297981) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276297765) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276927322), EnderecoService.TipoEntidade.todosWercsFC, EnderecoService.TipoRegistro.semCodigo) & StringResources.GetCachedString(1276297919) & criteria
        sql = sql & StringResources.GetCachedString(1276644595) & orderClause
        If IsLoaded = True Then
            Dim preview As PrintPreviewForm = AppHost.AppSession.PrintPreviewForm()
            ' This thirteen-entry array includes three 40-'@' entries, a 10-'@' entry and a footer
            ' entry from BuildFooterDelimiter. The Fill call passes the same thirteen entries in
            ' the same order.
            Call preview.ConfigureSource(StringResources.GetCachedString(1276298100), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276858993), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276858993), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276858993), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276243611) & ReportHelper.BuildFooterDelimiter(True), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), New String("@"c, 10) & StringResources.GetCachedString(1276641638)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            Call _reportRenderer.Fill(StringResources.GetCachedString(1276298100), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276858993), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276858993), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276858993), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276243611) & ReportHelper.BuildFooterDelimiter(True), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), New String("@"c, 10) & StringResources.GetCachedString(1276641638)}, True, True, Nothing)
        End If
        ' Returning here keeps a successful run out of terro, so _queryFailed is set only by an
        ' error.
        Return

terro:
        _queryFailed = True
        Geral.ExibeErros(Err.GetException(), String.Empty)
    End Sub
#End Region
End Class
