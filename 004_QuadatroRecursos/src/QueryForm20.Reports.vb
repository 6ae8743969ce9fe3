' Builds four variants of a filtered report from the values typed into this form, plus link
' handlers that open related forms and fill a label. Each report method follows the same path. It
' concatenates filter fragments from the form's controls, passes them through the database
' object's MontaCriteriosSql, and appends an ordering taken from the checked items of the result
' list. It wraps the result in a report query and sends it either to PrintPreviewForm or to the
' embedded _reportViewer, depending on the shared _previewMode field. Any runtime error in a
' report method sets _queryFailed and is shown through NORRARA.Geral.ExibeErros instead of
' propagating to the caller.
Partial Public NotInheritable Class QueryForm20
    Inherits System.Windows.Forms.Form

    'My Custom Declarations:

    Private Shared Function EscapeSqlText(ByVal value As String) As String
        ' Doubles every single quote so the typed text can sit inside the quote-delimited
        ' fragments it is concatenated between; for example O'Neil becomes O''Neil. Fields read
        ' through Val produce numbers only, so they skip this step, while every free-text field in
        ' the report methods passes through it.
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' Text filters are added only when their box is not empty, and most of them are wrapped in
    ''' CarLike on both sides; the value box is the one text filter left unwrapped. Numeric filters
    ''' go through Val, so an empty box, "0" or text whose leading part isn't a number all give 0
    ''' and add no fragment; for example "12abc" gives 12 and adds the fragment followed by 12. The
    ''' situation, status and data filters are always appended last.
    ''' </summary>
    Private Sub PrintFullReport()
        ' Unstructured handling: any failure from here to Exit Sub jumps to Err_Renamed, which
        ' flags _queryFailed and shows the error, so the caller sees no exception.
        On Error GoTo Err_Renamed

        'Declaração de variáveis
        Dim SQL As String = GetOwnerFilter() & _
                            If(Val(GetCityText().Text) <> 0, StringResources.GetCachedString(1277035683) & Val(GetCityText().Text), String.Empty) & _
                            If(GetToText().Text <> String.Empty, StringResources.GetCachedString(1276305223) & AppSession.GetDatabase().CarLike & EscapeSqlText(GetToText().Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                            If(GetMaxAmountText().Text <> String.Empty, StringResources.GetCachedString(1276304551) & AppSession.GetDatabase().CarLike & EscapeSqlText(GetMaxAmountText().Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                            If(Val(GetNumberText().Text) <> 0, StringResources.GetCachedString(1275670504) & Val(GetNumberText().Text), String.Empty) & _
                            If(Val(GetNameText().Text) <> 0, StringResources.GetCachedString(1275670474) & Val(GetNameText().Text), String.Empty) & _
                            If(GetDescriptionText().Text <> String.Empty, StringResources.GetCachedString(1276295686) & AppSession.GetDatabase().CarLike & EscapeSqlText(GetDescriptionText().Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                            If(GetValueBox().Text <> String.Empty, StringResources.GetCachedString(1276227894) & EscapeSqlText(GetValueBox().Text) & StringResources.GetCachedString(1276645316), String.Empty) & _
                            If(GetAmountText().Text <> String.Empty, StringResources.GetCachedString(1276304522) & AppSession.GetDatabase().CarLike & EscapeSqlText(GetAmountText().Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                            If(Val(GetEmailText().Text) <> 0, StringResources.GetCachedString(1275670308) & Val(GetEmailText().Text), String.Empty) & _
                            If(Val(GetCodeText().Text) <> 0, StringResources.GetCachedString(1275670276) & Val(GetCodeText().Text) & StringResources.GetCachedString(1276644587), String.Empty) & _
                            GetSituationFilter() & BuildStatusFilter() & BuildDataFilter()

        ' The concatenated fragments are passed through MontaCriteriosSql with True before use;
        ' all four report methods do this step with the same flag, so a change to how filters are
        ' joined belongs here for each of them.
        SQL = AppSession.GetDatabase().MontaCriteriosSql(SQL, True)

        Dim Order As String
        Dim ResultList As NORRARA.Visual.ListView = GetResultList()
        ' The ordering text is built from the names of the checked items in the result list, so
        ' the columns the user checked decide the sort; with nothing checked the helper is given
        ' String.Empty as its third argument.
        Order = FormStateHelpers.JoinCheckedItemNames(ResultList, True, String.Empty) 'Colunas da Listview
        ' The same list object read above is handed back through SetResultList after its checked
        ' items have been read; keep the read before this call so the ordering reflects the list
        ' as it was shown.
        SetResultList(ResultList)

        ' The report query is a fixed prefix, one of two fragments chosen by
        ' FeatureFlags.IsEnabled(False, False), the key string from EnderecoService for the
        ' Cliente Principal entry, then the filter text and the ordering joined by another
        ' fragment. When no column is checked, Order is empty and the query ends with that joining
        ' fragment.
        Dim SQLM As String = StringResources.GetCachedString(1275669740) & _
                             If(AppSession.Session.FeatureFlags.IsEnabled(False, False), StringResources.GetCachedString(1275669611), StringResources.GetCachedString(1275669523)) & _
                             StringResources.GetCachedString(1275669935) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276858089), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Principal) & _
                             StringResources.GetCachedString(1275669818) & SQL & StringResources.GetCachedString(1276644595) & Order

        ' _previewMode picks the destination: the preview form receives its source through
        ' ConfigureSource, otherwise the embedded viewer is filled directly. Both branches receive
        ' the same title, query and column array, so any change to one must be mirrored in the
        ' other.
        If _previewMode Then
            'Chama a tela do Relatório Prevo...
            With My.Forms.PrintPreviewForm

                Dim Titulo As String
                Dim TituloRelatorio() As String
                ' The title suffix is chosen in three steps: if the type combo text equals the
                ' compared resource string, the first suffix is used; otherwise Val of the text
                ' decides, so "0", empty or non-numeric text picks the second suffix and text such
                ' as "3" (Val 3) picks the third.
                Titulo = StringResources.GetCachedString(1275669829) & If(GetTypeCombo().Text = StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1276671940), If(Val(GetTypeCombo().Text) = 0, StringResources.GetCachedString(1275669172), StringResources.GetCachedString(1275669152)))
                ' Seven entries, built either as resource strings alone or as a run of characters
                ' of code 64 (40, 37 or 20 of them) followed by the same resource string; the run
                ' lengths differ per entry, so edit an entry in place rather than reordering.
                TituloRelatorio = New String() {StringResources.GetCachedString(1276858993), _
                                                New String(ChrW(64), 40) & StringResources.GetCachedString(1276641638), _
                                                StringResources.GetCachedString(1276680204), _
                                                New String(ChrW(64), 37) & StringResources.GetCachedString(1276641638), _
                                                StringResources.GetCachedString(1276833962), _
                                                New String(ChrW(64), 20) & StringResources.GetCachedString(1276641638), _
                                                StringResources.GetCachedString(1276680204)}

                ' The trailing arguments after the column array are the same literal set in every
                ' preview call in this form; only the title, query and column array vary between
                ' reports.
                .ConfigureSource(Titulo, SQLM, TituloRelatorio, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            End With
        Else
            ' The embedded viewer gets the title recomputed inline with the same nested choice as
            ' the preview branch, the same query and an identical seven-entry array, followed by
            ' True, True and Nothing.
            _reportViewer.Fill(StringResources.GetCachedString(1275669829) & If(GetTypeCombo().Text = StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1276671940), If(Val(GetTypeCombo().Text) = 0, StringResources.GetCachedString(1275669172), StringResources.GetCachedString(1275669152))), _
                    SQLM, _
                    New String() {StringResources.GetCachedString(1276858993), _
                                  New String(ChrW(64), 40) & StringResources.GetCachedString(1276641638), _
                                  StringResources.GetCachedString(1276680204), _
                                  New String(ChrW(64), 37) & StringResources.GetCachedString(1276641638), _
                                  StringResources.GetCachedString(1276833962), _
                                  New String(ChrW(64), 20) & StringResources.GetCachedString(1276641638), _
                                  StringResources.GetCachedString(1276680204)}, True, True, Nothing)
        End If

        ' Leaves before the label so a successful run never reaches the error handler below it.
        Exit Sub

' Err.GetException recovers the exception raised under On Error; setting _queryFailed lets code
' holding this form see that the report did not complete, and the error is then shown with an
' empty extra message.
Err_Renamed:
        Dim Ex As Exception = Err.GetException
        _queryFailed = True
        NORRARA.Geral.ExibeErros(Ex, String.Empty)

    End Sub

    ''' <summary>
    ''' Same pipeline as PrintFullReport with a different filter set: the city filter is not used,
    ''' the code filter uses a different opening fragment, an order-combo filter is added whenever
    ''' its text differs from the same resource string the type combo is compared with, and a
    ''' fragment built around the database object's CDataDB value is always included before the
    ''' situation, status and data filters.
    ''' </summary>
    Private Sub PrintCompactReport()
        On Error GoTo Err_Renamed

        'Declaração de variáveis
        Dim SQL As String = GetOwnerFilter() & _
                            If(GetToText().Text <> String.Empty, StringResources.GetCachedString(1276305223) & AppSession.GetDatabase().CarLike & EscapeSqlText(GetToText().Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                            If(GetMaxAmountText().Text <> String.Empty, StringResources.GetCachedString(1276304551) & AppSession.GetDatabase().CarLike & EscapeSqlText(GetMaxAmountText().Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                            If(GetDescriptionText().Text <> String.Empty, StringResources.GetCachedString(1276295686) & AppSession.GetDatabase().CarLike & EscapeSqlText(GetDescriptionText().Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                            If(GetValueBox().Text <> String.Empty, StringResources.GetCachedString(1276227894) & EscapeSqlText(GetValueBox().Text) & StringResources.GetCachedString(1276645316), String.Empty) & _
                            If(Val(GetNumberText().Text) <> 0, StringResources.GetCachedString(1275670504) & Val(GetNumberText().Text), String.Empty) & _
                            If(Val(GetNameText().Text) <> 0, StringResources.GetCachedString(1275670474) & Val(GetNameText().Text), String.Empty) & _
                            If(GetAmountText().Text <> String.Empty, StringResources.GetCachedString(1276304522) & AppSession.GetDatabase().CarLike & EscapeSqlText(GetAmountText().Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                            If(Val(GetEmailText().Text) <> 0, StringResources.GetCachedString(1275670308) & Val(GetEmailText().Text), String.Empty) & _
                            If(Val(GetCodeText().Text) <> 0, StringResources.GetCachedString(1275669124) & Val(GetCodeText().Text) & StringResources.GetCachedString(1276644587), String.Empty) & _
                            If(GetOrderCombo().Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1275669108) & Val(GetOrderCombo().Text), String.Empty) & _
                            StringResources.GetCachedString(1275669084) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276644595) & _
                            GetSituationFilter() & BuildStatusFilter() & BuildDataFilter()

        ' Filters are passed through MontaCriteriosSql with True, as in the other reports, after
        ' the fixed CDataDB fragment has been concatenated, so that fragment is part of what is
        ' passed.
        SQL = AppSession.GetDatabase().MontaCriteriosSql(SQL, True)

        Dim Order As String
        Dim ResultList As NORRARA.Visual.ListView = GetResultList()
        Order = FormStateHelpers.JoinCheckedItemNames(ResultList, True, String.Empty) 'Colunas da Listview
        ' Hands the list back after its checked names were read, keeping the same read-then-set
        ' order as the other reports.
        SetResultList(ResultList)

        ' This query has no feature-flag branch: a single prefix fragment is followed by the
        ' Cliente Principal key string, the filter text and the ordering.
        Dim SQLM As String = StringResources.GetCachedString(1275669396) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276858089), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Principal) & _
                             StringResources.GetCachedString(1275669818) & SQL & StringResources.GetCachedString(1276644595) & Order

        ' Chooses between the preview form and the embedded viewer; both receive the same title,
        ' query and eight-entry column array.
        If _previewMode Then
            'Cria o relatório prefio
            With My.Forms.PrintPreviewForm
                ' The title joins the type-based suffix (same three-way choice as in
                ' PrintFullReport) with the raw text of the order combo between two fragments, so
                ' whatever the user typed there appears verbatim in the title.
                .ConfigureSource(StringResources.GetCachedString(1275668661) & If(GetTypeCombo().Text = StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1276671940), If(Val(GetTypeCombo().Text) = 0, StringResources.GetCachedString(1275669172), StringResources.GetCachedString(1275669152))) & _
                    StringResources.GetCachedString(1275668633) & GetOrderCombo().Text & StringResources.GetCachedString(1276644207), SQLM, _
                    New String() {StringResources.GetCachedString(1276858993), _
                                  New String(ChrW(64), 25) & StringResources.GetCachedString(1276641638), _
                                  StringResources.GetCachedString(1275627023), _
                                  StringResources.GetCachedString(1276829242), _
                                  New String(ChrW(64), 20) & StringResources.GetCachedString(1276641638), _
                                  New String(ChrW(64), 15) & StringResources.GetCachedString(1276641638), _
                                  New String(ChrW(64), 15) & StringResources.GetCachedString(1276641638), _
                                  New String(ChrW(64), 22) & StringResources.GetCachedString(1276641638)}, _
                    String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            End With
        Else
            ' Mirrors the preview branch exactly, including the eight column entries with runs of
            ' 25, 20, 15, 15 and 22 characters of code 64; keep both arrays in step.
            _reportViewer.Fill(StringResources.GetCachedString(1275668661) & If(GetTypeCombo().Text = StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1276671940), If(Val(GetTypeCombo().Text) = 0, StringResources.GetCachedString(1275669172), StringResources.GetCachedString(1275669152))) & _
                    StringResources.GetCachedString(1275668633) & GetOrderCombo().Text & StringResources.GetCachedString(1276644207), SQLM, _
                    New String() {StringResources.GetCachedString(1276858993), _
                                  New String(ChrW(64), 25) & StringResources.GetCachedString(1276641638), _
                                  StringResources.GetCachedString(1275627023), _
                                  StringResources.GetCachedString(1276829242), _
                                  New String(ChrW(64), 20) & StringResources.GetCachedString(1276641638), _
                                  New String(ChrW(64), 15) & StringResources.GetCachedString(1276641638), _
                                  New String(ChrW(64), 15) & StringResources.GetCachedString(1276641638), _
                                  New String(ChrW(64), 22) & StringResources.GetCachedString(1276641638)}, True, True, Nothing)
        End If

        ' Exit Sub keeps the success path from falling into the handler.
        Exit Sub

' Flags _queryFailed and shows the captured exception, matching the other report methods.
Err_Renamed:
        Dim Ex As Exception = Err.GetException
        _queryFailed = True
        NORRARA.Geral.ExibeErros(Ex, String.Empty)

    End Sub

    ''' <summary>
    ''' Uses the full filter set of PrintFullReport, including the city filter, but builds the code
    ''' filter with the same fragment as the compact and record-count reports and produces a
    ''' five-column layout.
    ''' </summary>
    Private Sub PrintSummaryReport()
        On Error GoTo Err_Renamed

        'Declaração de variáveis
        Dim SQL As String = GetOwnerFilter() & _
                            If(Val(GetCityText().Text) <> 0, StringResources.GetCachedString(1277035683) & Val(GetCityText().Text), String.Empty) & _
                            If(GetToText().Text <> String.Empty, StringResources.GetCachedString(1276305223) & AppSession.GetDatabase().CarLike & EscapeSqlText(GetToText().Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                            If(GetMaxAmountText().Text <> String.Empty, StringResources.GetCachedString(1276304551) & AppSession.GetDatabase().CarLike & EscapeSqlText(GetMaxAmountText().Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                            If(GetDescriptionText().Text <> String.Empty, StringResources.GetCachedString(1276295686) & AppSession.GetDatabase().CarLike & EscapeSqlText(GetDescriptionText().Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                            If(GetValueBox().Text <> String.Empty, StringResources.GetCachedString(1276227894) & EscapeSqlText(GetValueBox().Text) & StringResources.GetCachedString(1276645316), String.Empty) & _
                            If(Val(GetNumberText().Text) <> 0, StringResources.GetCachedString(1275670504) & Val(GetNumberText().Text), String.Empty) & _
                            If(Val(GetNameText().Text) <> 0, StringResources.GetCachedString(1275670474) & Val(GetNameText().Text), String.Empty) & _
                            If(GetAmountText().Text <> String.Empty, StringResources.GetCachedString(1276304522) & AppSession.GetDatabase().CarLike & EscapeSqlText(GetAmountText().Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                            If(Val(GetEmailText().Text) <> 0, StringResources.GetCachedString(1275670308) & Val(GetEmailText().Text), String.Empty) & _
                            If(Val(GetCodeText().Text) <> 0, StringResources.GetCachedString(1275669124) & Val(GetCodeText().Text) & StringResources.GetCachedString(1276644587), String.Empty) & _
                            GetSituationFilter() & BuildStatusFilter() & BuildDataFilter()

        ' Filters are passed through MontaCriteriosSql with True, the same step as in every
        ' report.
        SQL = AppSession.GetDatabase().MontaCriteriosSql(SQL, True)

        Dim Order As String
        Dim ResultList As NORRARA.Visual.ListView = GetResultList()
        Order = FormStateHelpers.JoinCheckedItemNames(ResultList, True, String.Empty) 'Colunas da Listview
        SetResultList(ResultList)

        ' Unlike PrintFullReport, the filter text is joined to the key string with fragment
        ' 1276645201, the same one the record-count report uses.
        Dim SQLM As String = StringResources.GetCachedString(1275668719) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276858089), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Principal) & _
                             StringResources.GetCachedString(1276645201) & SQL & StringResources.GetCachedString(1276644595) & Order

        ' The preview and viewer branches share the title, query and a five-entry column array
        ' with runs of 40, 20 and 20 characters of code 64.
        If _previewMode Then
            'Cria o relatório prefio
            With My.Forms.PrintPreviewForm
                ' The title uses its own prefix plus the same type-combo suffix choice as the
                ' other reports.
                .ConfigureSource(StringResources.GetCachedString(1275668914) & If(GetTypeCombo().Text = StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1276671940), If(Val(GetTypeCombo().Text) = 0, StringResources.GetCachedString(1275669172), StringResources.GetCachedString(1275669152))), SQLM, _
                    New String() {StringResources.GetCachedString(1276829225), _
                                  New String(ChrW(64), 40) & StringResources.GetCachedString(1276641638), _
                                  StringResources.GetCachedString(1277035333), _
                                  New String(ChrW(64), 20) & StringResources.GetCachedString(1276641638), _
                                  New String(ChrW(64), 20) & StringResources.GetCachedString(1276641638)}, _
                    String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            End With
        Else
            ' Identical arguments to the preview call above, with True, True and Nothing passed to
            ' Fill.
            _reportViewer.Fill(StringResources.GetCachedString(1275668914) & If(GetTypeCombo().Text = StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1276671940), If(Val(GetTypeCombo().Text) = 0, StringResources.GetCachedString(1275669172), StringResources.GetCachedString(1275669152))), SQLM, _
                    New String() {StringResources.GetCachedString(1276829225), _
                                  New String(ChrW(64), 40) & StringResources.GetCachedString(1276641638), _
                                  StringResources.GetCachedString(1277035333), _
                                  New String(ChrW(64), 20) & StringResources.GetCachedString(1276641638), _
                                  New String(ChrW(64), 20) & StringResources.GetCachedString(1276641638)}, True, True, Nothing)
        End If

        ' Ends the success path before the handler.
        Exit Sub

' Records the failure in _queryFailed and displays it.
Err_Renamed:
        Dim Ex As Exception = Err.GetException
        _queryFailed = True
        NORRARA.Geral.ExibeErros(Ex, String.Empty)

    End Sub

    ''' <summary>
    ''' The only report that runs its query itself before display: the recordset is needed to put
    ''' the number of returned rows into the title.
    ''' </summary>
    Private Sub PrintRecordCountReport()
        On Error GoTo Err_Renamed

        'Declaração de variáveis
        Dim RS As NORRARA.Dados.Recordset = Nothing
        ' Same filters as the summary report, with the To filter placed before the city filter;
        ' the order of the fragments only changes the text produced, not which filters apply.
        Dim SQL As String = GetOwnerFilter() & _
                            If(GetToText().Text <> String.Empty, StringResources.GetCachedString(1276305223) & AppSession.GetDatabase().CarLike & EscapeSqlText(GetToText().Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                            If(Val(GetCityText().Text) <> 0, StringResources.GetCachedString(1277035683) & Val(GetCityText().Text), String.Empty) & _
                            If(GetMaxAmountText().Text <> String.Empty, StringResources.GetCachedString(1276304551) & AppSession.GetDatabase().CarLike & EscapeSqlText(GetMaxAmountText().Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                            If(GetDescriptionText().Text <> String.Empty, StringResources.GetCachedString(1276295686) & AppSession.GetDatabase().CarLike & EscapeSqlText(GetDescriptionText().Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                            If(GetValueBox().Text <> String.Empty, StringResources.GetCachedString(1276227894) & EscapeSqlText(GetValueBox().Text) & StringResources.GetCachedString(1276645316), String.Empty) & _
                            If(Val(GetNumberText().Text) <> 0, StringResources.GetCachedString(1275670504) & Val(GetNumberText().Text), String.Empty) & _
                            If(Val(GetNameText().Text) <> 0, StringResources.GetCachedString(1275670474) & Val(GetNameText().Text), String.Empty) & _
                            If(GetAmountText().Text <> String.Empty, StringResources.GetCachedString(1276304522) & AppSession.GetDatabase().CarLike & EscapeSqlText(GetAmountText().Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                            If(Val(GetEmailText().Text) <> 0, StringResources.GetCachedString(1275670308) & Val(GetEmailText().Text), String.Empty) & _
                            If(Val(GetCodeText().Text) <> 0, StringResources.GetCachedString(1275669124) & Val(GetCodeText().Text) & StringResources.GetCachedString(1276644587), String.Empty) & _
                            GetSituationFilter() & BuildStatusFilter() & BuildDataFilter()

        ' Filters are passed through MontaCriteriosSql with True, as in the other reports.
        SQL = AppSession.GetDatabase().MontaCriteriosSql(SQL, True)

        Dim Order As String
        Dim ResultList As NORRARA.Visual.ListView = GetResultList()
        Order = FormStateHelpers.JoinCheckedItemNames(ResultList, True, String.Empty) 'Colunas da Listview
        SetResultList(ResultList)

        ' The query is executed once by TBExecutaSql right after this line to fill RS, then the
        ' same query text is passed again to the preview or viewer.
        Dim SQLM As String = StringResources.GetCachedString(1275668881) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276858089), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Principal) & _
                             StringResources.GetCachedString(1276645201) & SQL & StringResources.GetCachedString(1276644595) & Order

        'Cria o Recordset
        AppSession.GetDatabase().TBExecutaSql(SQLM, RS, String.Empty, True, String.Empty, False)

        ' RS must have been filled by TBExecutaSql: if it is still Nothing, reading RecordCount
        ' below raises and control goes to the handler with _queryFailed set.
        If _previewMode Then
            'Chama a tela do Relatório Prevo...
            With My.Forms.PrintPreviewForm
                ' The title joins the type-based suffix, the row count from CStr(RS.RecordCount)
                ' and, only when the phone box has text, a fragment followed by that text; the
                ' phone text goes into the title only, so it is not passed through EscapeSqlText.
                ' For example, 42 rows and an empty phone box give a title ending with the count
                ' and the fragment after it.
                .ConfigureSource(StringResources.GetCachedString(1275672208) & If(GetTypeCombo().Text = StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1276671940), If(Val(GetTypeCombo().Text) = 0, StringResources.GetCachedString(1275669172), StringResources.GetCachedString(1275669152))) & _
                    StringResources.GetCachedString(1275672292) & CStr(RS.RecordCount) & StringResources.GetCachedString(1276645201) & _
                    If(GetPhoneText().Text <> String.Empty, StringResources.GetCachedString(1275672318) & GetPhoneText().Text, String.Empty), _
                    SQLM, _
                    New String() {StringResources.GetCachedString(1276829225), _
                                  New String(ChrW(64), 40) & StringResources.GetCachedString(1276641638), _
                                  New String(ChrW(64), 15) & StringResources.GetCachedString(1276641638), _
                                  New String(ChrW(64), 15) & StringResources.GetCachedString(1276641638), _
                                  New String(ChrW(64), 15) & StringResources.GetCachedString(1276641638), _
                                  New String(ChrW(64), 80) & StringResources.GetCachedString(1276641638), _
                                  New String(ChrW(64), 20) & StringResources.GetCachedString(1276641638), _
                                  StringResources.GetCachedString(1276680204), _
                                  New String(ChrW(64), 40) & StringResources.GetCachedString(1276641638), _
                                  New String(ChrW(64), 10) & StringResources.GetCachedString(1276641638), _
                                  New String(ChrW(64), 20) & StringResources.GetCachedString(1276641638), _
                                  New String(ChrW(64), 20) & StringResources.GetCachedString(1276641638), _
                                  StringResources.GetCachedString(1276829189)}, _
                    String.Empty, _
                    -1, _
                    False, _
                    False, _
                    True, _
                    0, _
                    -1, _
                    Nothing, _
                    String.Empty, _
                    String.Empty)
            End With
        Else
            ' Same title, query and thirteen-entry column array as the preview branch; any change
            ' to the entries must be made in both places.
            _reportViewer.Fill(StringResources.GetCachedString(1275672208) & If(GetTypeCombo().Text = StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1276671940), If(Val(GetTypeCombo().Text) = 0, StringResources.GetCachedString(1275669172), StringResources.GetCachedString(1275669152))) & _
                    StringResources.GetCachedString(1275672292) & CStr(RS.RecordCount) & StringResources.GetCachedString(1276645201) & _
                    If(GetPhoneText().Text <> String.Empty, StringResources.GetCachedString(1275672318) & GetPhoneText().Text, String.Empty), _
                    SQLM, _
                    New String() {StringResources.GetCachedString(1276829225), _
                                  New String(ChrW(64), 40) & StringResources.GetCachedString(1276641638), _
                                  New String(ChrW(64), 15) & StringResources.GetCachedString(1276641638), _
                                  New String(ChrW(64), 15) & StringResources.GetCachedString(1276641638), _
                                  New String(ChrW(64), 15) & StringResources.GetCachedString(1276641638), _
                                  New String(ChrW(64), 80) & StringResources.GetCachedString(1276641638), _
                                  New String(ChrW(64), 20) & StringResources.GetCachedString(1276641638), _
                                  StringResources.GetCachedString(1276680204), _
                                  New String(ChrW(64), 40) & StringResources.GetCachedString(1276641638), _
                                  New String(ChrW(64), 10) & StringResources.GetCachedString(1276641638), _
                                  New String(ChrW(64), 20) & StringResources.GetCachedString(1276641638), _
                                  New String(ChrW(64), 20) & StringResources.GetCachedString(1276641638), _
                                  StringResources.GetCachedString(1276829189)}, _
                    True, _
                    True, _
                    Nothing)
        End If

        ' Drops the recordset reference on the success path; the handler does the same on failure.
        RS = Nothing
        Exit Sub

' On failure RS may or may not have been filled, so it is cleared after the error is shown.
Err_Renamed:
        Dim Ex As Exception = Err.GetException
        _queryFailed = True
        NORRARA.Geral.ExibeErros(Ex, String.Empty)
        RS = Nothing
    End Sub

#Region " AppLinks "
    ''' <summary>
    ''' Link handler: shows or activates RecordEditForm11 through ShowOrActivateForm, and only when
    ''' that call returns True copies this form's code text into the other form's code box, so the
    ''' other form must be displayed before its box is written.
    ''' </summary>
    Public Sub PickFirstFilter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        'Executa o programa
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm11, False, False, True, True, StringResources.GetCachedString(1276646251), DialogMode.Normal, DialogResult.None) Then
            'Atualiza o lable com o cODcliente desejado.
            My.Forms.RecordEditForm11.GetCodeTextBox().Text = GetCodeText().Text
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as PickFirstFilter but targets RecordMaintenanceForm6 and copies the text of
    ''' the email box into that form's code box.
    ''' </summary>
    Public Sub PickSecondFilter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        'Executa o programa
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordMaintenanceForm6, False, False, True, True, StringResources.GetCachedString(1276646269), DialogMode.Normal, DialogResult.None) Then
            'Atualiza o lable com o cODcliente desejado.
            My.Forms.RecordMaintenanceForm6.GetCodeTextBox().Text = GetEmailText().Text
        End If
    End Sub

    ''' <summary>
    ''' Fills the From box with a value read through TBLerCampoTabela, whose criterion is a fragment
    ''' followed by Val of the email box; an empty or non-numeric email box therefore looks up with
    ''' 0.
    ''' </summary>
    Private Sub LoadFieldLabel(ByVal sender As Object, ByVal e As EventArgs)
        'Lê o nome da prof.
        GetFromText().Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276685574), StringResources.GetCachedString(1276644309) & Val(GetEmailText().Text), False)
    End Sub
#End Region
End Class
