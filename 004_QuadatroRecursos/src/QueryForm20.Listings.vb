' Builds and prints three reports over the same record set: a listing, a summary and a detailed
' list. Each method concatenates one WHERE clause from the form's filter controls, passes it
' through the database's criteria builder, and takes the sort order from the checked items of the
' result list. It then runs the SQL and hands it to either the preview form or the embedded report
' viewer, depending on _previewMode. Any runtime error in a method sets _queryFailed and shows the
' error instead of reaching the caller.
Option Strict Off
Option Explicit On

Imports NORRARA.Visual

Partial Public NotInheritable Class QueryForm20
    Inherits System.Windows.Forms.Form

#Region "Variaveis"
#End Region

#Region "Métodos de Execucao de Consulta"

#Region "Todos"

    ''' <summary>
    ''' Prints the listing report, whose SQL is a cached prefix, the key expression from
    ''' EnderecoService, the criteria and the ORDER BY text from the checked result-list items.
    ''' </summary>
    Private Sub PrintListing()
        ' Any runtime error below jumps to labelErr, so a failure at any step ends in the same
        ' cleanup and in _queryFailed being set.
        On Error GoTo labelErr
        Dim Rst As NORRARA.Dados.Recordset = Nothing

        ' Text filters are added only when non-empty, and their single quotes are doubled so the
        ' typed value stays inside one SQL string literal; most are wrapped in CarLike on both
        ' sides, but GetValueBox is not. Numeric filters go through Val and are skipped when the
        ' result is 0, so "abc" or "0" add nothing while "12abc" adds 12. The situation, status
        ' and date fragments always follow, in that order.
        Dim bxWhere As String = GetOwnerFilter() _
            & If(GetToText().Text <> String.Empty, StringResources.GetCachedString(1276305223) & AppSession.GetDatabase().CarLike & GetToText().Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) _
            & If(Val(GetCityText().Text) <> 0, StringResources.GetCachedString(1277035683) & Val(GetCityText().Text), String.Empty) _
            & If(GetMaxAmountText().Text <> String.Empty, StringResources.GetCachedString(1276304551) & AppSession.GetDatabase().CarLike & GetMaxAmountText().Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) _
            & If(GetTradeNameText().Text <> String.Empty, StringResources.GetCachedString(1276295686) & AppSession.GetDatabase().CarLike & GetTradeNameText().Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) _
            & If(GetValueBox().Text <> String.Empty, StringResources.GetCachedString(1276227894) & GetValueBox().Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), String.Empty) _
            & If(Val(GetSignCombo().Text) <> 0, StringResources.GetCachedString(1275670504) & Val(GetSignCombo().Text), String.Empty) _
            & If(Val(GetNameText().Text) <> 0, StringResources.GetCachedString(1275670474) & Val(GetNameText().Text), String.Empty) _
            & If(GetAmountText().Text <> String.Empty, StringResources.GetCachedString(1276304522) & AppSession.GetDatabase().CarLike & GetAmountText().Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) _
            & If(Val(GetEmailText().Text) <> 0, StringResources.GetCachedString(1275670308) & Val(GetEmailText().Text), String.Empty) _
            & If(Val(GetCodeText().Text) <> 0, StringResources.GetCachedString(1275669124) & Val(GetCodeText().Text) & StringResources.GetCachedString(1276644587), String.Empty) _
            & GetSituationFilter() & BuildStatusFilter() & BuildDataFilter()

        ' Runs only after every fragment is joined, so the criteria builder sees the complete
        ' clause; its result replaces bxWhere and is what goes into the SQL.
        bxWhere = AppSession.GetDatabase().MontaCriteriosSql(bxWhere, True)

        Dim bxSql, OrderBy As String
        Dim lvwResult As NORRARA.Visual.ListView = GetResultList()
        ' True is passed here and in PrintDetailedList, while PrintSummary passes False for the
        ' same list.
        OrderBy = FormStateHelpers.JoinCheckedItemNames(lvwResult, True, String.Empty)
        ' The list is read through GetResultList and then written back with SetResultList before
        ' the SQL is built.
        SetResultList(lvwResult)

        ' The SQL is concatenated in a fixed order, so both the criteria and OrderBy must already
        ' be final at this point.
        bxSql = StringResources.GetCachedString(1275672271) _
            & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276858089), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Principal) _
            & StringResources.GetCachedString(1276645201) _
            & bxWhere _
            & StringResources.GetCachedString(1276644595) _
            & OrderBy

        ' Rst is filled by this call; the title below reads Rst.RecordCount, so a failed query
        ' drops to labelErr before any report is configured.
        AppSession.GetDatabase().TBExecutaSql(bxSql, Rst, String.Empty, True, String.Empty, False)

        ' Both branches get the same title, SQL and column array; only the receiving component and
        ' its trailing arguments differ.
        If _previewMode Then
            AppHost.AppSession.PrintPreviewForm().ConfigureSource(StringResources.GetCachedString(1275672554) _
                & If(GetTypeCombo().Text = StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1276671940), If(Val(GetTypeCombo().Text) = 0, StringResources.GetCachedString(1275669172), StringResources.GetCachedString(1275669152))) _
                & StringResources.GetCachedString(1276641359) & Rst.RecordCount _
                & StringResources.GetCachedString(1276645201) _
                & If(GetPhoneText().Text <> String.Empty, StringResources.GetCachedString(1275672318) & GetPhoneText().Text, String.Empty), bxSql, _
                New String() {StringResources.GetCachedString(1276829225) _
                    , New String("@"c, 40) & StringResources.GetCachedString(1276641638) _
                    , StringResources.GetCachedString(1277035333) _
                    , New String("@"c, 20) & StringResources.GetCachedString(1276641638) _
                    , New String("@"c, 20) & StringResources.GetCachedString(1276641638) _
                    , New String("@"c, 15) & StringResources.GetCachedString(1276641638) _
                    , New String("@"c, 15) & StringResources.GetCachedString(1276641638)}, _
                String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

        Else
            ' The title picks its middle part from GetTypeCombo: an exact match with the cached
            ' text takes the first string, otherwise Val of the text chooses, so "0" or
            ' non-numeric text gives the second string and "2" gives the third. Each column entry
            ' is either a cached string or a run of '@' characters (40, 20 or 15 here) followed by
            ' the same cached suffix. GetPhoneText is used only in the title, never in the SQL.
            _reportViewer.Fill(StringResources.GetCachedString(1275672554) _
                & If(GetTypeCombo().Text = StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1276671940), If(Val(GetTypeCombo().Text) = 0, StringResources.GetCachedString(1275669172), StringResources.GetCachedString(1275669152))) _
                & StringResources.GetCachedString(1276641359) & Rst.RecordCount _
                & StringResources.GetCachedString(1276645201) _
                & If(GetPhoneText().Text <> String.Empty, StringResources.GetCachedString(1275672318) & GetPhoneText().Text, String.Empty), bxSql, _
                New String() {StringResources.GetCachedString(1276829225) _
                    , New String("@"c, 40) & StringResources.GetCachedString(1276641638) _
                    , StringResources.GetCachedString(1277035333) _
                    , New String("@"c, 20) & StringResources.GetCachedString(1276641638) _
                    , New String("@"c, 20) & StringResources.GetCachedString(1276641638) _
                    , New String("@"c, 15) & StringResources.GetCachedString(1276641638) _
                    , New String("@"c, 15) & StringResources.GetCachedString(1276641638)}, True, True, Nothing)

        End If

        ' Releases the recordset reference once the report has its SQL text.
        Rst = Nothing

        Exit Sub
' Shared error exit: the flag lets the caller see the query failed, the error is shown, and Rst is
' cleared even if it was never filled.
labelErr:
        _queryFailed = True
        NORRARA.Geral.ExibeErros(Err.GetException(), String.Empty)
        Rst = Nothing
    End Sub

#End Region

#Region "Filtro"

    ''' <summary>
    ''' Prints the summary report, whose criteria match PrintListing plus one extra fragment. Its
    ''' ORDER BY has a fixed leading part, and its SQL has a second section that embeds a session
    ''' setting and repeats the key expression.
    ''' </summary>
    Private Sub PrintSummary()
        On Error GoTo labelErr
        Dim bxSql, bxWhere, OrderBy, qxPad As String
        Dim Rst As NORRARA.Dados.Recordset = Nothing

        ' Same filter chain as PrintListing, with the same quoting, CarLike and Val-is-zero rules,
        ' so a change to one filter must be made in all three methods to keep the reports
        ' consistent.
        bxWhere = GetOwnerFilter() _
            & If(GetToText().Text <> String.Empty, StringResources.GetCachedString(1276305223) & AppSession.GetDatabase().CarLike & GetToText().Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) _
            & If(Val(GetCityText().Text) <> 0, StringResources.GetCachedString(1277035683) & Val(GetCityText().Text), String.Empty) _
            & If(GetMaxAmountText().Text <> String.Empty, StringResources.GetCachedString(1276304551) & AppSession.GetDatabase().CarLike & GetMaxAmountText().Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) _
            & If(GetTradeNameText().Text <> String.Empty, StringResources.GetCachedString(1276295686) & AppSession.GetDatabase().CarLike & GetTradeNameText().Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) _
            & If(GetValueBox().Text <> String.Empty, StringResources.GetCachedString(1276227894) & GetValueBox().Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), String.Empty) _
            & If(Val(GetSignCombo().Text) <> 0, StringResources.GetCachedString(1275670504) & Val(GetSignCombo().Text), String.Empty) _
            & If(Val(GetNameText().Text) <> 0, StringResources.GetCachedString(1275670474) & Val(GetNameText().Text), String.Empty) _
            & If(GetAmountText().Text <> String.Empty, StringResources.GetCachedString(1276304522) & AppSession.GetDatabase().CarLike & GetAmountText().Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) _
            & If(Val(GetEmailText().Text) <> 0, StringResources.GetCachedString(1275670308) & Val(GetEmailText().Text), String.Empty) _
            & If(Val(GetCodeText().Text) <> 0, StringResources.GetCachedString(1275669124) & Val(GetCodeText().Text) & StringResources.GetCachedString(1276644587), String.Empty) _
            & GetSituationFilter() & BuildStatusFilter() & BuildDataFilter()

        ' The extra summary-only fragment is added before MontaCriteriosSql, so the criteria
        ' builder processes it along with the user's filters.
        bxWhere = bxWhere & StringResources.GetCachedString(1275672569)

        bxWhere = AppSession.GetDatabase().MontaCriteriosSql(bxWhere, True)

        Dim lvwResult As NORRARA.Visual.ListView = GetResultList()
        ' False is passed here, unlike the other two reports, so the text produced from the same
        ' checked items can differ.
        OrderBy = FormStateHelpers.JoinCheckedItemNames(lvwResult, False, String.Empty)
        SetResultList(lvwResult)
        ' The fixed leading sort part is always present, and the separator is added only when
        ' items are checked. With nothing checked OrderBy is just that leading part; with text "A,
        ' B" it becomes leading part + separator + "A, B".
        OrderBy = StringResources.GetCachedString(1277063655) & _
                    If(OrderBy = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & OrderBy

        ' First section of the summary SQL: a cached prefix, the key expression and the criteria.
        bxSql = StringResources.GetCachedString(1275672355) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276858089), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276645201) & bxWhere
        ' Appended directly after the criteria, before the second section.
        bxSql = bxSql & StringResources.GetCachedString(1275629084)
        ' ValExStr turns the session field value into the number embedded here, and BuildKeyString
        ' is called again with the same arguments as above, so both sections use the same key
        ' expression. OrderBy comes last, so the sort applies to the whole statement.
        bxSql = bxSql & StringResources.GetCachedString(1275671749) & NORRARA.Numeros.ValExStr(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276990724), StringResources.GetCachedString(1276990829)), True) & StringResources.GetCachedString(1275671571) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276858089), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276645201) & OrderBy

        ' The report components receive bxSql itself below, not this recordset.
        AppSession.GetDatabase().TBExecutaSql(bxSql, Rst, String.Empty, True, String.Empty, False)

        ' qxPad is reset first, so the title has no suffix unless the setting below asks for one.
        qxPad = String.Empty

        ' The suffix is added whenever the session value is not exactly 1 under Val, which
        ' includes an empty or non-numeric value, since Val gives 0 for those.
        If Not (Val(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276990724), StringResources.GetCachedString(1276990742))) = 1) Then
            qxPad = StringResources.GetCachedString(1275671979)
        End If

        ' Same preview-or-viewer choice as in the other reports; the summary title carries no
        ' record count.
        If _previewMode Then
            AppHost.AppSession.PrintPreviewForm().ConfigureSource(StringResources.GetCachedString(1275672058) & qxPad, bxSql, _
             New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276858993) _
            , New String("@"c, 40) & StringResources.GetCachedString(1276641638) _
            , New String("@"c, 14) & StringResources.GetCachedString(1276641638) _
                , StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True) _
            }, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

        Else
            ' Five column entries: two cached strings, a 40-character and a 14-character '@' run
            ' each with the shared suffix, and a cached string followed by the delimiter text from
            ' ReportHelper.
            _reportViewer.Fill(StringResources.GetCachedString(1275672058) & qxPad, bxSql, _
             New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276858993) _
            , New String("@"c, 40) & StringResources.GetCachedString(1276641638) _
            , New String("@"c, 14) & StringResources.GetCachedString(1276641638) _
                , StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True) _
            }, True, True, Nothing)
        End If

        Rst = Nothing

        Exit Sub
labelErr:
        _queryFailed = True
        NORRARA.Geral.ExibeErros(Err.GetException(), String.Empty)
        Rst = Nothing
    End Sub

#End Region

#Region "Analítico"

    ''' <summary>
    ''' Prints the detailed list. Its criteria, ORDER BY and title are built exactly as in
    ''' PrintListing, but it uses a different SQL prefix and a longer column array.
    ''' </summary>
    Private Sub PrintDetailedList()
        On Error GoTo labelErr
        Dim Rst As NORRARA.Dados.Recordset = Nothing

        Dim bxWhere As String = GetOwnerFilter() _
            & If(GetToText().Text <> String.Empty, StringResources.GetCachedString(1276305223) & AppSession.GetDatabase().CarLike & GetToText().Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) _
            & If(Val(GetCityText().Text) <> 0, StringResources.GetCachedString(1277035683) & Val(GetCityText().Text), String.Empty) _
            & If(GetMaxAmountText().Text <> String.Empty, StringResources.GetCachedString(1276304551) & AppSession.GetDatabase().CarLike & GetMaxAmountText().Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) _
            & If(GetTradeNameText().Text <> String.Empty, StringResources.GetCachedString(1276295686) & AppSession.GetDatabase().CarLike & GetTradeNameText().Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) _
            & If(GetValueBox().Text <> String.Empty, StringResources.GetCachedString(1276227894) & GetValueBox().Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), String.Empty) _
            & If(Val(GetSignCombo().Text) <> 0, StringResources.GetCachedString(1275670504) & Val(GetSignCombo().Text), String.Empty) _
            & If(Val(GetNameText().Text) <> 0, StringResources.GetCachedString(1275670474) & Val(GetNameText().Text), String.Empty) _
            & If(GetAmountText().Text <> String.Empty, StringResources.GetCachedString(1276304522) & AppSession.GetDatabase().CarLike & GetAmountText().Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) _
            & If(Val(GetEmailText().Text) <> 0, StringResources.GetCachedString(1275670308) & Val(GetEmailText().Text), String.Empty) _
            & If(Val(GetCodeText().Text) <> 0, StringResources.GetCachedString(1275669124) & Val(GetCodeText().Text) & StringResources.GetCachedString(1276644587), String.Empty) _
            & GetSituationFilter() & BuildStatusFilter() & BuildDataFilter()

        ' Same post-processing step as in the other reports, applied to the complete clause.
        bxWhere = AppSession.GetDatabase().MontaCriteriosSql(bxWhere, True)

        Dim bxSql, OrderBy As String
        Dim lvwResult As NORRARA.Visual.ListView = GetResultList()
        ' Uses True, like PrintListing, so both reports sort the same way for the same checked
        ' items.
        OrderBy = FormStateHelpers.JoinCheckedItemNames(lvwResult, True, String.Empty)
        SetResultList(lvwResult)

        ' Differs from PrintListing only in the leading cached fragment; the rest of the statement
        ' is assembled the same way.
        bxSql = StringResources.GetCachedString(1275672031) _
            & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276858089), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Principal) _
            & StringResources.GetCachedString(1276645201) _
            & bxWhere _
            & StringResources.GetCachedString(1276644595) _
            & OrderBy

        ' As in PrintListing, Rst must be filled here because the title reads Rst.RecordCount.
        AppSession.GetDatabase().TBExecutaSql(bxSql, Rst, String.Empty, True, String.Empty, False)

        If _previewMode Then
            ' Fifteen column entries: the first seven match PrintListing, followed by '@' runs of
            ' 40, 10 and 20 characters, two cached strings and a final 10-character run. The two
            ' numeric arguments near the end are -1 and 6 here, compared with 0 and -1 in
            ' PrintListing.
            AppHost.AppSession.PrintPreviewForm().ConfigureSource(StringResources.GetCachedString(1275672554) _
                & If(GetTypeCombo().Text = StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1276671940), If(Val(GetTypeCombo().Text) = 0, StringResources.GetCachedString(1275669172), StringResources.GetCachedString(1275669152))) _
                & StringResources.GetCachedString(1276641359) & Rst.RecordCount _
                & StringResources.GetCachedString(1276645201) _
                & If(GetPhoneText().Text <> String.Empty, StringResources.GetCachedString(1275672318) & GetPhoneText().Text, String.Empty), bxSql, _
                New String() {StringResources.GetCachedString(1276829225) _
                    , New String("@"c, 40) & StringResources.GetCachedString(1276641638) _
                    , StringResources.GetCachedString(1277035333) _
                    , New String("@"c, 20) & StringResources.GetCachedString(1276641638) _
                    , New String("@"c, 20) & StringResources.GetCachedString(1276641638) _
                    , New String("@"c, 15) & StringResources.GetCachedString(1276641638) _
                    , New String("@"c, 15) & StringResources.GetCachedString(1276641638) _
                    , New String("@"c, 40) & StringResources.GetCachedString(1276641638) _
                    , New String("@"c, 10) & StringResources.GetCachedString(1276641638) _
                    , New String("@"c, 20) & StringResources.GetCachedString(1276641638) _
                    , New String("@"c, 20) & StringResources.GetCachedString(1276641638) _
                    , New String("@"c, 20) & StringResources.GetCachedString(1276641638) _
                    , StringResources.GetCachedString(1276680204) _
                    , StringResources.GetCachedString(1276829189) _
                    , New String("@"c, 10) & StringResources.GetCachedString(1276641638)}, _
                String.Empty, -1, False, False, True, -1, 6, Nothing, String.Empty, String.Empty)

        Else
            ' Same title and same fifteen column entries as the preview branch, so both output
            ' paths show the same layout.
            _reportViewer.Fill(StringResources.GetCachedString(1275672554) _
                & If(GetTypeCombo().Text = StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1276671940), If(Val(GetTypeCombo().Text) = 0, StringResources.GetCachedString(1275669172), StringResources.GetCachedString(1275669152))) _
                & StringResources.GetCachedString(1276641359) & Rst.RecordCount _
                & StringResources.GetCachedString(1276645201) _
                & If(GetPhoneText().Text <> String.Empty, StringResources.GetCachedString(1275672318) & GetPhoneText().Text, String.Empty), bxSql, _
                New String() {StringResources.GetCachedString(1276829225) _
                    , New String("@"c, 40) & StringResources.GetCachedString(1276641638) _
                    , StringResources.GetCachedString(1277035333) _
                    , New String("@"c, 20) & StringResources.GetCachedString(1276641638) _
                    , New String("@"c, 20) & StringResources.GetCachedString(1276641638) _
                    , New String("@"c, 15) & StringResources.GetCachedString(1276641638) _
                    , New String("@"c, 15) & StringResources.GetCachedString(1276641638) _
                    , New String("@"c, 40) & StringResources.GetCachedString(1276641638) _
                    , New String("@"c, 10) & StringResources.GetCachedString(1276641638) _
                    , New String("@"c, 20) & StringResources.GetCachedString(1276641638) _
                    , New String("@"c, 20) & StringResources.GetCachedString(1276641638) _
                    , New String("@"c, 20) & StringResources.GetCachedString(1276641638) _
                    , StringResources.GetCachedString(1276680204) _
                    , StringResources.GetCachedString(1276829189) _
                    , New String("@"c, 10) & StringResources.GetCachedString(1276641638)}, True, True, Nothing)

        End If

        ' Releases the recordset reference on the success path.
        Rst = Nothing

        Exit Sub
' Same error exit as the other reports: _queryFailed is set, the error is shown and Rst is
' cleared.
labelErr:
        _queryFailed = True
        NORRARA.Geral.ExibeErros(Err.GetException(), String.Empty)
        Rst = Nothing
    End Sub

#End Region

#End Region

End Class
