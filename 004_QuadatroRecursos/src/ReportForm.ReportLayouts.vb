' Builds and prints several report variants from the form's filter controls. Each Print method
' builds a criteria string from the code, value and search boxes plus the shared builders
' (BuildPeriodCriteria, BuildItemList, BuildTextFilter, BuildNameFilter). It passes that string
' through the database's MontaCriteriosSql and splices the result into a query made of cached
' string fragments, with the ordering from _fieldsCheckList at the end. _previewMode then chooses
' the destination: either ConfigureSource on the print preview form followed by an early exit, or
' _reportRunner.Fill with the same title and columns. UpdateFilterPanelVisibility separately shows
' or hides three detail controls from the value of txtFiltroC.
Imports NORRARA

Partial Public NotInheritable Class ReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Detailed variant. Besides the shared criteria it adds BuildDetailCriteria and three
    ''' filter-box clauses, and its query text depends on _previewMode.
    ''' </summary>
    Private Sub PrintDetailedReport2()
        ' Any runtime error from here on jumps to ErrorHandler, which reports it through
        ' ExibeErros instead of letting it reach the caller.
        On Error GoTo ErrorHandler

        Dim criterios As String

        ' Each code box adds its fragment only when Val of its text is nonzero, so empty or
        ' non-numeric text adds nothing, and CStr re-renders the number, e.g. "007" becomes "7".
        ' The two value boxes are skipped only when their text exactly equals cached string
        ' 1276644933, with no Trim, so other text that Val reads as 0 still adds "0". Single
        ' quotes in the search text are doubled, e.g. it's becomes it''s, so the text stays inside
        ' its quoted literal.
        criterios = _
            If(Val(txtCompanyCode.Text) <> 0, StringResources.GetCachedString(1276190291) &
               CStr(Val(txtCompanyCode.Text)), String.Empty) & _
            If(Val(txtLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190649) &
               CStr(Val(txtLinkedCode.Text)), String.Empty) & _
            If(Val(txtSecondaryLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190689) &
               CStr(Val(txtSecondaryLinkedCode.Text)), String.Empty) & _
           If(txtFirstValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190665) &
               CStr(Val(txtFirstValue.Text))) & _
             If(txtSecondValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190518) &
               CStr(Val(txtSecondValue.Text))) & BuildPeriodCriteria() & BuildDetailCriteria() & BuildItemList(True, StringResources.GetCachedString(1276718919)) & _
               BuildTextFilter(StringResources.GetCachedString(1276718919)) & _
             BuildNameFilter() & _
             If(txtSearchText.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276189890) &
               Replace(txtSearchText.Text, "'", "''") & StringResources.GetCachedString(1276189780))

        ' Only the fragments gathered so far pass through MontaCriteriosSql. The three filter-box
        ' clauses below are appended to its result afterwards, so they never go through that call.
        criterios = AppSession.GetDatabase().MontaCriteriosSql(criterios, True)

        ' Because of Trim, a box holding that cached string padded with spaces also counts as
        ' empty. Otherwise the box's Val is placed between two fragments and appended.
        If Trim(txtFiltroA.Text) <> StringResources.GetCachedString(1276644933) Then _
         criterios = criterios & StringResources.GetCachedString(1276227852) & CStr(Val(txtFiltroA.Text)) & StringResources.GetCachedString(1276644595)

        If Trim(txtFiltroC.Text) <> StringResources.GetCachedString(1276644933) Then _
         criterios = criterios & StringResources.GetCachedString(1276231340) & CStr(Val(txtFiltroC.Text)) & StringResources.GetCachedString(1276644595)

        ' Box B chooses one of three clauses. Val 2 adds a fixed fragment alone, and Val 1 wraps
        ' 1276173190. Any other value, including 0 from non-numeric text, wraps 1276230826.
        If Trim(txtFiltroB.Text) <> StringResources.GetCachedString(1276644933) Then _
            If Val(txtFiltroB.Text) = 2 _
             Then criterios = criterios & StringResources.GetCachedString(1276231369) _
             Else criterios = criterios & StringResources.GetCachedString(1276231565) & If(Val(txtFiltroB.Text) = 1, StringResources.GetCachedString(1276173190), StringResources.GetCachedString(1276230826)) & StringResources.GetCachedString(1276644595)

        Dim ordem As String

        ' Joins the checked entries of _fieldsCheckList, passing False as the second argument, as
        ' most variants in this file do.
        ordem = FormStateHelpers.JoinCheckedItemNames(_fieldsCheckList, False, String.Empty)

        ' The separator fragment is inserted only when at least one field is checked, so with none
        ' checked ordem is just the leading fragment with no dangling separator.
        ordem = StringResources.GetCachedString(1277063655) & If(ordem = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & ordem

        ' The four _previewMode conditionals insert extra fragments only in preview, so the query
        ' sent to the preview form differs from the one given to _reportRunner. The address key
        ' string is built from the same three arguments in every query part in this file.
        Dim sql As String = StringResources.GetCachedString(1276230832) & If(_previewMode, StringResources.GetCachedString(1276230996), String.Empty) & StringResources.GetCachedString(1276230325) & _
            If(_previewMode, StringResources.GetCachedString(1276679010), String.Empty) & StringResources.GetCachedString(1276230293) & If(_previewMode, StringResources.GetCachedString(1276230996), String.Empty) & _
            StringResources.GetCachedString(1276230548) & If(_previewMode, StringResources.GetCachedString(1276679010), String.Empty) & _
            StringResources.GetCachedString(1276230423) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276189615), EnderecoService.TipoEntidade.Pessoa, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276645201) & criterios

        ' Fragment 1276776033 joins two query parts. Both parts embed the same criterios string,
        ' so their filters are identical.
        sql = sql & StringResources.GetCachedString(1276776033)

        sql = sql & StringResources.GetCachedString(1276229969) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276189615), EnderecoService.TipoEntidade.Pessoa, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276645201) & criterios & StringResources.GetCachedString(1276644595) & ordem

        ' In preview mode the query goes to the print preview form and the sub returns early.
        ' _reportRunner is filled only when preview is off.
        If _previewMode Then
            ' The title interleaves the A and B labels with their box texts. Before display,
            ' Replace swaps every occurrence of cached string 1276644933 in a box's text for
            ' 1277034644.
            Dim titulo As String = StringResources.GetCachedString(1276233715) & lblFiltroA.Text & StringResources.GetCachedString(1276685624) & _
                Replace(txtFiltroA.Text, StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1277034644)) & StringResources.GetCachedString(1276647805) & _
                lblFiltroB.Text & StringResources.GetCachedString(1276685624) & Replace(txtFiltroB.Text, StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1277034644)) & _
                StringResources.GetCachedString(1276644587) & ""
            ' Some column specs are a run of '@' characters (40 or 50) followed by fragment
            ' 1276641638. The Fill call below repeats this exact list inline, so an edit to one
            ' list must be mirrored in the other.
            Dim colunas() As String = {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276829225), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276832721), _
                    StringResources.GetCachedString(1277035345), New String("@"c, 40) & _
                    StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276216808), StringResources.GetCachedString(1276233520), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276233520), StringResources.GetCachedString(1276233520), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276233520), _
                    StringResources.GetCachedString(1276643175), New String("@"c, 50) & _
                    StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True)}

            ' Every ConfigureSource call in this file passes the same arguments after the fourth
            ' position. Only the title, query, columns and the fourth argument (a subtitle in the
            ' date-range variant) vary.
            AppHost.AppSession.PrintPreviewForm().ConfigureSource(titulo, sql, colunas, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            Exit Sub
        End If

        ' Non-preview path. The title and column list are rebuilt inline exactly as in the preview
        ' branch, and the same sql is passed. Every Fill call here ends with the arguments True,
        ' True, Nothing.
        _reportRunner.Fill(StringResources.GetCachedString(1276233715) & lblFiltroA.Text & StringResources.GetCachedString(1276685624) &
            Replace(txtFiltroA.Text, StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1277034644)) & StringResources.GetCachedString(1276647805) & lblFiltroB.Text &
            StringResources.GetCachedString(1276685624) & Replace(txtFiltroB.Text, StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1277034644)) &
            StringResources.GetCachedString(1276644587) & "", _
            sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276829225), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1277035345),
                New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276216808), StringResources.GetCachedString(1276233520), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276233520), StringResources.GetCachedString(1276233520), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276233520), StringResources.GetCachedString(1276643175),
                New String("@"c, 50) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True)}, True, True, Nothing)

        ' Turns the handler off and exits, so a normal run never falls through into the
        ' ErrorHandler block.
        On Error GoTo 0
        Exit Sub

ErrorHandler:
        ' Err.GetException turns the active error into an exception object for ExibeErros, with an
        ' empty second argument. The sub then ends without resuming.
        ExibeErros(Err.GetException, String.Empty)

    End Sub

    ''' <summary>
    ''' Summary variant. It uses the shared criteria without BuildDetailCriteria or the filter-box
    ''' clauses, with BuildNameFilter moved after the search text. Its query has three parts and a
    ''' fixed title.
    ''' </summary>
    Private Sub PrintSummaryReport2()
        On Error GoTo ErrorHandler

        ' The fragment rules match PrintDetailedReport2: code boxes only when nonzero, value boxes
        ' skipped on cached string 1276644933, and quotes doubled in the search text.
        Dim criterios As String = _
            If(Val(txtCompanyCode.Text) <> 0, StringResources.GetCachedString(1276190291) &
               CStr(Val(txtCompanyCode.Text)), String.Empty) & _
            If(Val(txtLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190649) &
               CStr(Val(txtLinkedCode.Text)), String.Empty) & _
            If(Val(txtSecondaryLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190689) &
               CStr(Val(txtSecondaryLinkedCode.Text)), String.Empty) & _
           If(txtFirstValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190665) &
               CStr(Val(txtFirstValue.Text))) & _
             If(txtSecondValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190518) &
               CStr(Val(txtSecondValue.Text))) & BuildPeriodCriteria() & BuildItemList(True, StringResources.GetCachedString(1276718919)) & _
               BuildTextFilter(StringResources.GetCachedString(1276718919)) & _
             If(txtSearchText.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276189890) &
               Replace(txtSearchText.Text, "'", "''") & StringResources.GetCachedString(1276189780)) & _
             BuildNameFilter()

        ' Here the output of MontaCriteriosSql is the complete criteria; nothing is appended after
        ' it.
        criterios = AppSession.GetDatabase().MontaCriteriosSql(criterios, True)

        Dim ordem As String

        ordem = FormStateHelpers.JoinCheckedItemNames(_fieldsCheckList, False, String.Empty)

        ' Unlike the other variants, ordem also gets a trailing fragment 1276233480 after the
        ' field list, even when no field is checked.
        ordem = StringResources.GetCachedString(1277063655) & If(ordem = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & ordem & StringResources.GetCachedString(1276233480)

        ' Three query parts are joined by fragment 1276776033. Each part splices the same
        ' criterios after the shared address key string.
        Dim sql As String = StringResources.GetCachedString(1276233494) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276189615), EnderecoService.TipoEntidade.Pessoa, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276645201) & criterios

        sql = sql & StringResources.GetCachedString(1276776033)

        sql = sql & StringResources.GetCachedString(1276233098) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276189615), EnderecoService.TipoEntidade.Pessoa, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276645201) & criterios

        sql = sql & StringResources.GetCachedString(1276776033)

        ' Only the third part gets a closing fragment (1276232691) before the ordering is
        ' appended.
        sql = sql & StringResources.GetCachedString(1276232433) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276189615), EnderecoService.TipoEntidade.Pessoa, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276645201) & criterios & StringResources.GetCachedString(1276232691)

        sql = sql & StringResources.GetCachedString(1276644595) & ordem

        If _previewMode Then
            ' The title is a fixed fragment with no filter text, unlike the detailed variant.
            Dim titulo As String = StringResources.GetCachedString(1276232664)

            ' Several specs repeat: 1276644140 appears twice, and 1276832721 and 1277035345 each
            ' appear three times. The Fill call below carries the same array and must match it.
            Dim colunas() As String = {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1277035345), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1277035345), New String("@"c, 30) & _
                    StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277035345), New String("@"c, 30) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277042342)}

            AppHost.AppSession.PrintPreviewForm().ConfigureSource(titulo, sql, colunas, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

            Exit Sub

        End If

        ' Repeats the preview title and column list for the report runner.
        _reportRunner.Fill(StringResources.GetCachedString(1276232664), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1277035345), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1277035345), New String("@"c, 30) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277035345), New String("@"c, 30) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277042342)}, True, True, Nothing)

        On Error GoTo 0
        Exit Sub

ErrorHandler:
        ExibeErros(Err.GetException, String.Empty)

    End Sub

    ''' <summary>
    ''' Totals variant. It appends fragment 1276232471 to the raw criteria before MontaCriteriosSql,
    ''' uses a two-part query and has its own leading ordering fragment.
    ''' </summary>
    Private Sub PrintTotalsReport2()
        On Error GoTo ErrorHandler

        ' The fragment rules match the other variants. Only the closing fragment 1276232471 is
        ' specific to this one.
        Dim criterios As String = _
            If(Val(txtCompanyCode.Text) <> 0, StringResources.GetCachedString(1276190291) &
               CStr(Val(txtCompanyCode.Text)), String.Empty) & _
            If(Val(txtLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190649) &
               CStr(Val(txtLinkedCode.Text)), String.Empty) & _
            If(Val(txtSecondaryLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190689) &
               CStr(Val(txtSecondaryLinkedCode.Text)), String.Empty) & _
           If(txtFirstValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190665) &
               CStr(Val(txtFirstValue.Text))) & _
             If(txtSecondValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190518) &
               CStr(Val(txtSecondValue.Text))) & BuildPeriodCriteria() & BuildItemList(True, StringResources.GetCachedString(1276718919)) & _
               BuildTextFilter(StringResources.GetCachedString(1276718919)) & _
             If(txtSearchText.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276189890) &
               Replace(txtSearchText.Text, "'", "''") & StringResources.GetCachedString(1276189780)) & _
             BuildNameFilter() & StringResources.GetCachedString(1276232471)

        ' Fragment 1276232471 is inside the string given to MontaCriteriosSql, so that call
        ' processes it with the rest.
        criterios = AppSession.GetDatabase().MontaCriteriosSql(criterios, True)

        Dim ordem As String

        ordem = FormStateHelpers.JoinCheckedItemNames(_fieldsCheckList, False, String.Empty)

        ' Empty lists are handled the same way as in the other variants, but the leading fragment
        ' is 1277045744 instead of 1277063655.
        ordem = StringResources.GetCachedString(1277045744) & If(ordem = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & ordem


        ' The first part closes with fragment 1276188768 after the criteria. The second part,
        ' added below, receives 1276644595 and then ordem in separate steps.
        Dim sql As String = StringResources.GetCachedString(1276232518) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276189615), EnderecoService.TipoEntidade.Pessoa, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276645201) & criterios & StringResources.GetCachedString(1276188768)

        sql = sql & StringResources.GetCachedString(1276776033)

        sql = sql & StringResources.GetCachedString(1276235337) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276189615), EnderecoService.TipoEntidade.Pessoa, EnderecoService.TipoRegistro.Principal) & _
            StringResources.GetCachedString(1276645201) & criterios

        sql = sql & StringResources.GetCachedString(1276644595)

        sql = sql & ordem

        If _previewMode Then
            Dim titulo As String = StringResources.GetCachedString(1276235104)

            ' Five column specs, one of them a run of 40 '@' followed by 1276641638. The Fill call
            ' mirrors this list.
            Dim colunas() As String = {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276858993), New String("@"c, 40) & _
                    StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277054351), StringResources.GetCachedString(1276832721)}

            AppHost.AppSession.PrintPreviewForm().ConfigureSource(titulo, sql, colunas, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

            Exit Sub

        End If

        ' Same title fragment and column list as the preview branch.
        _reportRunner.Fill(StringResources.GetCachedString(1276235104), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276858993), New String("@"c, 40) & _
                StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277054351), StringResources.GetCachedString(1276832721)}, True, True, Nothing)

        On Error GoTo 0
        Exit Sub

ErrorHandler:
        ExibeErros(Err.GetException, String.Empty)

    End Sub

    ''' <summary>
    ''' Grouped variant. Its query is a single part: fragment 1276234493 followed by the criteria,
    ''' with no address key string.
    ''' </summary>
    Private Sub PrintGroupedReport()
        On Error GoTo ErrorHandler

        Dim criterios As String = _
            If(Val(txtCompanyCode.Text) <> 0, StringResources.GetCachedString(1276190291) &
               CStr(Val(txtCompanyCode.Text)), String.Empty) & _
            If(Val(txtLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190649) &
               CStr(Val(txtLinkedCode.Text)), String.Empty) & _
            If(Val(txtSecondaryLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190689) &
               CStr(Val(txtSecondaryLinkedCode.Text)), String.Empty) & _
           If(txtFirstValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190665) &
               CStr(Val(txtFirstValue.Text))) & _
             If(txtSecondValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190518) &
               CStr(Val(txtSecondValue.Text))) & BuildPeriodCriteria() & BuildItemList(True, StringResources.GetCachedString(1276718919)) & _
               BuildTextFilter(StringResources.GetCachedString(1276718919)) & _
             If(txtSearchText.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276189890) &
               Replace(txtSearchText.Text, "'", "''") & StringResources.GetCachedString(1276189780)) & _
             BuildNameFilter()

        ' Fragment 1276234410 is added to the raw criteria inside the call, so it goes through
        ' MontaCriteriosSql with the other fragments.
        criterios = AppSession.GetDatabase().MontaCriteriosSql(criterios & StringResources.GetCachedString(1276234410), True)

        Dim ordem As String

        ordem = FormStateHelpers.JoinCheckedItemNames(_fieldsCheckList, True, String.Empty)

        ' Unlike the other variants, the query ends with the criteria; no closing fragment follows
        ' it.
        Dim sql As String = StringResources.GetCachedString(1276234493) & criterios

        If _previewMode Then
            Dim titulo As String = StringResources.GetCachedString(1276233872)

            ' The columns include '@' runs of 50 and 254 characters before fragment 1276641638.
            ' The Fill call below repeats this array exactly.
            Dim colunas() As String = {StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276858993), New String("@"c, 50) &
                StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276881001), StringResources.GetCachedString(1276680976), New String("@"c, 50) &
                StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276848256), StringResources.GetCachedString(1276643175), StringResources.GetCachedString(1276827962), New String("@"c, 254) &
                StringResources.GetCachedString(1276641638)}

            AppHost.AppSession.PrintPreviewForm().ConfigureSource(titulo, sql, colunas, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

            Exit Sub

        End If

        ' Same title and columns as the preview branch; only the destination differs.
        _reportRunner.Fill(StringResources.GetCachedString(1276233872), sql, New String() {StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276858993), New String("@"c, 50) &
            StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276881001), StringResources.GetCachedString(1276680976), New String("@"c, 50) &
            StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276848256), StringResources.GetCachedString(1276643175), StringResources.GetCachedString(1276827962), New String("@"c, 254) &
            StringResources.GetCachedString(1276641638)}, True, True, Nothing)

        On Error GoTo 0
        Exit Sub

ErrorHandler:
        ExibeErros(Err.GetException, String.Empty)

    End Sub

    ''' <summary>
    ''' Has an event-handler signature. It shows ctlDetalhe1 to ctlDetalhe3 when txtFiltroC holds a
    ''' positive number and hides them otherwise.
    ''' </summary>
    Private Sub UpdateFilterPanelVisibility(ByVal sender As Object, ByVal e As System.EventArgs)

        ' While txtFiltroC is disabled, the three controls keep whatever visibility they already
        ' had.
        If Not txtFiltroC.Enabled Then Exit Sub

        ' Val turns empty or non-numeric text into 0, so "", "abc", "0" and "-1" all hide the
        ' controls, while "2" shows them.
        If Val(txtFiltroC.Text) > 0 Then
            ctlDetalhe1.Visible = True
            ctlDetalhe2.Visible = True
            ctlDetalhe3.Visible = True
        Else
            ctlDetalhe1.Visible = False
            ctlDetalhe2.Visible = False
            ctlDetalhe3.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Date-range variant. It has no On Error handler, so errors raised here propagate to the
    ''' caller instead of going through ExibeErros. Only the preview receives a subtitle built from
    ''' dtp1 and dtp2.
    ''' </summary>
    Private Sub PrintDateRangeReport()

        ' The criteria fragments are built by the same rules and in the same order as in
        ' PrintSummaryReport2.
        Dim criterios As String = If(Val(txtCompanyCode.Text) <> 0, StringResources.GetCachedString(1276190291) &
               CStr(Val(txtCompanyCode.Text)), String.Empty) & _
            If(Val(txtLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190649) &
               CStr(Val(txtLinkedCode.Text)), String.Empty) & _
            If(Val(txtSecondaryLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190689) &
               CStr(Val(txtSecondaryLinkedCode.Text)), String.Empty) & _
           If(txtFirstValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190665) &
               CStr(Val(txtFirstValue.Text))) & _
             If(txtSecondValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190518) &
               CStr(Val(txtSecondValue.Text))) & BuildPeriodCriteria() & BuildItemList(True, StringResources.GetCachedString(1276718919)) & _
               BuildTextFilter(StringResources.GetCachedString(1276718919)) & _
             If(txtSearchText.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276189890) &
               Replace(txtSearchText.Text, "'", "''") & StringResources.GetCachedString(1276189780)) & _
             BuildNameFilter()

        criterios = AppSession.GetDatabase().MontaCriteriosSql(criterios, True)

        Dim ordem As String

        ordem = FormStateHelpers.JoinCheckedItemNames(_fieldsCheckList, False, String.Empty)

        ' Empty lists are handled the same way: with nothing checked, the separator is left out
        ' and only the leading fragment remains.
        ordem = StringResources.GetCachedString(1277063655) & If(ordem = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & ordem

        ' The first part closes with 1276234029 after the criteria. The second part, below, ends
        ' with 1276644595 and then the ordering.
        Dim sql As String = StringResources.GetCachedString(1276233926) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276189615), EnderecoService.TipoEntidade.Pessoa, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276645201) & criterios & StringResources.GetCachedString(1276234029)

        sql = sql & StringResources.GetCachedString(1276776033)

        sql = sql & StringResources.GetCachedString(1276234053) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276189615), EnderecoService.TipoEntidade.Pessoa, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276645201) & criterios & StringResources.GetCachedString(1276644595) & ordem

        If _previewMode Then
            Dim titulo As String = StringResources.GetCachedString(1276237385)

            ' Five column specs with no '@' runs. The Fill call repeats them.
            Dim colunas() As String = {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276676932), StringResources.GetCachedString(1277050649), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276858993)}

            ' Both pickers are formatted through CDataBrasil with False and the same cached format
            ' argument, and the results are wrapped in fragments 1276237750 and 1276237699. The
            ' Fill call below receives no subtitle text.
            Dim subtitulo As String = StringResources.GetCachedString(1276237750) & CDataBrasil(dtp1.Value, False, StringResources.GetCachedString(1276649005)) & StringResources.GetCachedString(1276237699) &
                CDataBrasil(dtp2.Value, False, StringResources.GetCachedString(1276649005))

            AppHost.AppSession.PrintPreviewForm().ConfigureSource(titulo, sql, colunas, subtitulo, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            Exit Sub
        End If

        ' Uses the same title fragment and five-column list as the preview branch.
        _reportRunner.Fill(StringResources.GetCachedString(1276237385), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276676932), StringResources.GetCachedString(1277050649), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276858993)}, True, True, Nothing)

    End Sub

End Class
