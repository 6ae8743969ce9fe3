Partial Public NotInheritable Class QueryForm8
    Inherits System.Windows.Forms.Form

#Region "Carta Anual de Parcelas"

    Private Sub ShowSummaryReport()
        Dim sql As String
        Dim endColumn As String
        ' Obtém os critérios de filtro
        Dim criteria As String = If(Val(EndCodeTextBox.Text) <> 0, StringResources.GetCachedString(1277034737) & Val(EndCodeTextBox.Text), String.Empty) & _
              If(Trim(StartCodeTextBox.Text) <> String.Empty, StringResources.GetCachedString(1277034715) & EscapeSqlText(StartCodeTextBox.Text) & StringResources.GetCachedString(1276645316), String.Empty) & _
              If(Val(StateTextBox.Text) <> 0, StringResources.GetCachedString(1277035683) & Val(StateTextBox.Text), String.Empty) & _
              If(Trim(NameTextBox.Text) <> String.Empty, StringResources.GetCachedString(1277034558) & AppSession.GetDatabase().CarLike & EscapeSqlText(NameTextBox.Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
              If(Trim(CityTextBox.Text) <> String.Empty, StringResources.GetCachedString(1277034601) & AppSession.GetDatabase().CarLike & EscapeSqlText(CityTextBox.Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
              If(ActiveOnlyCheck.Checked, String.Empty, StringResources.GetCachedString(1277035723)) & _
              StringResources.GetCachedString(1277034577) & BuildFilterText() & BuildAmountClause()
        Dim startColumn As String, periodColumns As String, orderColumn As String, paymentColumn As String
        Dim groupByPerson As Boolean
        Dim referenceDate As Date = If(ShowDetailsCheck.Checked, StartDatePicker2.Value, Today)
        criteria &= StringResources.GetCachedString(1277034909) & Year(referenceDate) & StringResources.GetCachedString(1277034953) & Year(referenceDate) & StringResources.GetCachedString(1277034804) & Month(referenceDate) & StringResources.GetCachedString(1276647832)
        paymentColumn = FormStateHelpers.JoinCheckedItemNames(ResultsList, False, String.Empty)
        paymentColumn = StringResources.GetCachedString(1277034849) & If(paymentColumn = String.Empty, String.Empty, StringResources.GetCachedString(1276647805)) & paymentColumn
        periodColumns = GetFilteredPeriodSummary(True, True, True, False, True, False, True, 20)
        startColumn = GetFilteredPeriodSummary(True, True, False, False, True, False, False, 3)
        endColumn = GetFilteredPeriodSummary(True, False, True, False, True, False, False, 3)
        groupByPerson = False
        orderColumn = StringResources.GetCachedString(1277038244)
        If _printRequested Then
            If _printMode = NORRARA.Visual.ModosImpressao.UmaTabelaPorPagina Then
                orderColumn = StringResources.GetCachedString(1276644140)
                groupByPerson = True
            End If
        End If
        sql = StringResources.GetCachedString(1277038218) & startColumn & StringResources.GetCachedString(1277038158) & endColumn & StringResources.GetCachedString(1277038158) & endColumn & StringResources.GetCachedString(1277038174) & endColumn & StringResources.GetCachedString(1277038477) & _
            If(groupByPerson, StringResources.GetCachedString(1277038534), String.Empty) & StringResources.GetCachedString(1277038340) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1277033519), EnderecoService.TipoEntidade.Contrato, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1277037594) & AppSession.GetDatabase().MontaCriteriosSql(periodColumns & criteria, True) & StringResources.GetCachedString(1277038004)
        sql &= StringResources.GetCachedString(1276776033)
        sql &= StringResources.GetCachedString(1277037950) & If(groupByPerson, StringResources.GetCachedString(1277037562), StringResources.GetCachedString(1277037140)) & StringResources.GetCachedString(1277037507) & If(groupByPerson, StringResources.GetCachedString(1277037316), StringResources.GetCachedString(1277037562)) & StringResources.GetCachedString(1277036711) & _
            EnderecoService.BuildKeyString(StringResources.GetCachedString(1277033519), EnderecoService.TipoEntidade.Contrato, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1277037594) & AppSession.GetDatabase().MontaCriteriosSql(periodColumns & criteria, True) & StringResources.GetCachedString(1277036612)
        If Not _printRequested OrElse _printMode = NORRARA.Visual.ModosImpressao.UmaTabelaPorPagina Then
            sql &= StringResources.GetCachedString(1276776033)
            sql &= StringResources.GetCachedString(1277036902) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1277033519), EnderecoService.TipoEntidade.Contrato, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1277037594) & AppSession.GetDatabase().MontaCriteriosSql(periodColumns & criteria, True) & StringResources.GetCachedString(1277040574)
        End If
        sql &= StringResources.GetCachedString(1276776033)
        sql &= StringResources.GetCachedString(1277040449) & startColumn & StringResources.GetCachedString(1277038158) & endColumn & StringResources.GetCachedString(1277039632) & endColumn & StringResources.GetCachedString(1277039692) & startColumn & StringResources.GetCachedString(1277038158) & endColumn & StringResources.GetCachedString(1277040003) & BuildHeaderHtml(True) & StringResources.GetCachedString(1277040020) & BuildHeaderHtml(True) & StringResources.GetCachedString(1277040120) & endColumn & StringResources.GetCachedString(1277040090) & _
            EnderecoService.BuildKeyString(StringResources.GetCachedString(1277033519), EnderecoService.TipoEntidade.Contrato, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1277037594) & AppSession.GetDatabase().MontaCriteriosSql(periodColumns & criteria, True) & StringResources.GetCachedString(1277039356) & _
            startColumn & StringResources.GetCachedString(1277038158) & endColumn & StringResources.GetCachedString(1277040003) & BuildHeaderHtml(True) & StringResources.GetCachedString(1277040020) & BuildHeaderHtml(True) & StringResources.GetCachedString(1277040120) & endColumn & StringResources.GetCachedString(1277039536)
        sql &= StringResources.GetCachedString(1276776033)
        sql &= StringResources.GetCachedString(1277039576) & startColumn & StringResources.GetCachedString(1277038158) & endColumn & StringResources.GetCachedString(1277038763) & endColumn & StringResources.GetCachedString(1277038819) & _
            EnderecoService.BuildKeyString(StringResources.GetCachedString(1277033519), EnderecoService.TipoEntidade.Contrato, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1277037594) & AppSession.GetDatabase().MontaCriteriosSql(periodColumns & criteria, True)
        sql &= StringResources.GetCachedString(1276776033)
        sql &= StringResources.GetCachedString(1277039036) & startColumn & StringResources.GetCachedString(1277038158) & endColumn & StringResources.GetCachedString(1277038763) & endColumn & StringResources.GetCachedString(1277038819) & _
            EnderecoService.BuildKeyString(StringResources.GetCachedString(1277033519), EnderecoService.TipoEntidade.Contrato, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1277037594) & AppSession.GetDatabase().MontaCriteriosSql(periodColumns & criteria, True) & StringResources.GetCachedString(1277038851)
        sql &= StringResources.GetCachedString(1276644595) & paymentColumn
        If _printRequested Then
            Dim preview As PrintPreviewForm = AppHost.AppSession.PrintPreviewForm()
            Dim title As String = StringResources.GetCachedString(1277038945)
            Dim columns As String() = New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1277038934), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277042342), StringResources.GetCachedString(1277042342), StringResources.GetCachedString(1277042342), StringResources.GetCachedString(1277038244), orderColumn, orderColumn, StringResources.GetCachedString(1277042359)}
            Dim summary As String = Trim(If(Val(EndCodeTextBox.Text) = 0, String.Empty, StringResources.GetCachedString(1277034675) & EndCodeTextBox.Text & StringResources.GetCachedString(1276645201) & FilterTextBox.Text & If(_printRequested And _printMode = NORRARA.Visual.ModosImpressao.UmaTabelaPorPessoa, If(_printMode = NORRARA.Visual.ModosImpressao.UmaTabelaPorPessoa, StringResources.GetCachedString(1276679749), StringResources.GetCachedString(1276644135)) & GetPeriodSummary(-1), String.Empty)) & _
                StringResources.GetCachedString(1276644595) & If(Trim(StartCodeTextBox.Text) = String.Empty, String.Empty, StringResources.GetCachedString(1277042316) & StartCodeTextBox.Text & StringResources.GetCachedString(1276645201) & RepresentativeTextBox.Text) & _
                StringResources.GetCachedString(1276644595) & If(Trim(NameTextBox.Text) = String.Empty, String.Empty, StringResources.GetCachedString(1277042335) & NameTextBox.Text) & _
                If(Val(StateTextBox.Text) <> 0, StringResources.GetCachedString(1277042420) & Val(StateTextBox.Text) & StringResources.GetCachedString(1276681075) & CodeTextBox.Text, String.Empty) & _
                StringResources.GetCachedString(1277042378) & FormatPeriodLabel(StringResources.GetCachedString(1277042208), StringResources.GetCachedString(1277034644)) & StringResources.GetCachedString(1276644207)) & InstallmentData.GetCurrentUserName()
            Dim currentPage As Integer = -1
            Dim isLandscape As Boolean = False
            Dim isCompact As Boolean = False
            Dim showHeader As Boolean = True
            Dim copies As Int16 = 0
            Dim lastPage As Integer = -1
            preview.ConfigureSource(title, sql, columns, summary, currentPage, isLandscape, isCompact, showHeader, copies, lastPage, Nothing, String.Empty, String.Empty)
            Exit Sub
        End If
        _reportViewer.Fill(StringResources.GetCachedString(1277038945), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1277038934), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277042342), StringResources.GetCachedString(1277042342), StringResources.GetCachedString(1277042342), StringResources.GetCachedString(1277038244), orderColumn, orderColumn, StringResources.GetCachedString(1277042359)}, True, True, Nothing)
    End Sub

    Private Sub ShowDetailReport()
        Dim criteria As String
        Dim showLookup As Boolean
        Dim minDateText As String, paymentColumn As String, sql As String

        Dim showExport As Boolean = ExportCheck.Checked
        showLookup = LookupCheckBox.Checked
        Dim selectAll As Boolean = SelectAllCheckBox.Checked
        'Preparar a frase de critérios:
        criteria = If(Val(EndCodeTextBox.Text) <> 0, StringResources.GetCachedString(1277034737) & Val(EndCodeTextBox.Text), String.Empty) & _
              If(Trim(StartCodeTextBox.Text) <> String.Empty, StringResources.GetCachedString(1277034715) & EscapeSqlText(StartCodeTextBox.Text) & StringResources.GetCachedString(1276645316), String.Empty) & _
              If(Val(StateTextBox.Text) <> 0, StringResources.GetCachedString(1277035683) & Val(StateTextBox.Text), String.Empty) & _
              If(Trim(NameTextBox.Text) <> String.Empty, StringResources.GetCachedString(1277034558) & AppSession.GetDatabase().CarLike & EscapeSqlText(NameTextBox.Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
              If(Trim(CityTextBox.Text) <> String.Empty, StringResources.GetCachedString(1277034601) & AppSession.GetDatabase().CarLike & EscapeSqlText(CityTextBox.Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
              If(ActiveOnlyCheck.Checked, String.Empty, StringResources.GetCachedString(1277035723)) & _
              StringResources.GetCachedString(1277034577) & GetFilteredPeriodSummary(True, True, True, True, True, True, False, 3) & BuildAmountClause()
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        Dim columns As String()
        'Preparar o SQL na pesquisa:
        paymentColumn = FormStateHelpers.JoinCheckedItemNames(ResultsList, True, String.Empty)
        minDateText = NORRARA.Formatacao.CDataBrasil(#1/1/1753#, True, AppSession.GetDatabase().CarData)
        sql = StringResources.GetCachedString(1277042227) & If(IncludeCheckBox.Checked, String.Empty, StringResources.GetCachedString(1277042670)) & StringResources.GetCachedString(1277042445) & NORRARA.Formatacao.CDataBrasil(#1/1/1753#, True, AppSession.GetDatabase().CarData) & StringResources.GetCachedString(1277041806) & BuildHeaderHtml(True) & _
            StringResources.GetCachedString(1276644857) & NORRARA.Formatacao.CDataBrasil(#1/1/1753#, True, AppSession.GetDatabase().CarData) & StringResources.GetCachedString(1277041860) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276644857) & minDateText & StringResources.GetCachedString(1277041771) & minDateText & StringResources.GetCachedString(1277041759) & AppSession.GetDatabase().CarDataAno & _
            StringResources.GetCachedString(1277042095) & NORRARA.Formatacao.CDataBrasil(#1/1/1753#, True, AppSession.GetDatabase().CarData) & StringResources.GetCachedString(1277041962) & GetFilteredPeriodSummary(False, False, True, False, True, False, False, 3) & StringResources.GetCachedString(1277041343) & GetFilteredPeriodSummary(False, True, False, False, True, False, False, 3) & StringResources.GetCachedString(1277041297) & _
            If(_printRequested And _printMode = NORRARA.Visual.ModosImpressao.UmaTabelaPorPessoa, StringResources.GetCachedString(1277041388), String.Empty) & StringResources.GetCachedString(1277019765) & If(_printRequested And _printMode = NORRARA.Visual.ModosImpressao.UmaTabelaPorPessoa, StringResources.GetCachedString(1276679010), String.Empty) & StringResources.GetCachedString(1277041367) & _
            If(selectAll, StringResources.GetCachedString(1277041187), String.Empty) & StringResources.GetCachedString(1277041163) & criteria & StringResources.GetCachedString(1276644595) & paymentColumn
        'Montar o array de colunas:
        columns = New String() {StringResources.GetCachedString(1276679783), New String("@"c, 10) & StringResources.GetCachedString(1276641638), New String("@"c, 10) & StringResources.GetCachedString(1276641638), New String("@"c, 30) & StringResources.GetCachedString(1276641638), New String("@"c, 10) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277041412), StringResources.GetCachedString(1277034657), StringResources.GetCachedString(1277034657), If(showExport, StringResources.GetCachedString(1277034657), StringResources.GetCachedString(1276644140)), StringResources.GetCachedString(1277034657), New String("@"c, 15) & StringResources.GetCachedString(1276641638), New String("@"c, 20) & StringResources.GetCachedString(1276641638), If(ActiveCheckBox.Checked, StringResources.GetCachedString(1276848256), StringResources.GetCachedString(1276644140)), If(ActiveCheckBox.Checked, StringResources.GetCachedString(1276848256), StringResources.GetCachedString(1276644140)), If(showLookup, StringResources.GetCachedString(1277034657), StringResources.GetCachedString(1276644140)), If(showLookup, StringResources.GetCachedString(1277034657), StringResources.GetCachedString(1276644140))}
        'Se emitindo em Tela:
        If _printRequested Then
            Dim preview As PrintPreviewForm = AppHost.AppSession.PrintPreviewForm()
            Dim title As String = StringResources.GetCachedString(1277041427)

            Dim summary As String = If(_printMode = NORRARA.Visual.ModosImpressao.UmaTabelaPorPagina, String.Empty, If(_printMode = NORRARA.Visual.ModosImpressao.UmaTabelaPorPessoa, StringResources.GetCachedString(1277041476), String.Empty) & StringResources.GetCachedString(1277034675) & EndCodeTextBox.Text & StringResources.GetCachedString(1276645201) & FilterTextBox.Text & _
                If(_printMode = NORRARA.Visual.ModosImpressao.UmaTabelaPorPessoa, StringResources.GetCachedString(1276679010), String.Empty) & If(_printMode = NORRARA.Visual.ModosImpressao.UmaTabelaPorPessoa, StringResources.GetCachedString(1276679749), StringResources.GetCachedString(1276644135)) & GetPeriodSummary(-1) & _
                If(_printMode = NORRARA.Visual.ModosImpressao.UmaTabelaPorPessoa, StringResources.GetCachedString(1276679749), StringResources.GetCachedString(1276644135)) & StringResources.GetCachedString(1276680402) & AppSession.Session.FieldValues.GetEnderecoService().GetAddressMemo(CInt(Val(EndCodeTextBox.Text)), EnderecoService.TipoEntidade.Contrato, EnderecoService.TipoRegistro.Principal, False, False) & _
                If(_printMode = NORRARA.Visual.ModosImpressao.UmaTabelaPorPessoa, StringResources.GetCachedString(1276679749), StringResources.GetCachedString(1276644135)) & StringResources.GetCachedString(1277034630) & FormatPeriodLabel(StringResources.GetCachedString(1276643175), StringResources.GetCachedString(1277040814)) & _
                If(Trim(RepresentativeTextBox.Text) <> String.Empty, StringResources.GetCachedString(1277034720) & RepresentativeTextBox.Text, String.Empty)) & InstallmentData.GetCurrentUserName()
            Dim currentPage As Integer = -1
            Dim isLandscape As Boolean = False
            Dim isCompact As Boolean = False
            Dim showHeader As Boolean = True
            Dim copies As Int16 = 0
            Dim lastPage As Integer = -1
            preview.ConfigureSource(title, sql, columns, summary, currentPage, isLandscape, isCompact, showHeader, copies, lastPage, Nothing, String.Empty, String.Empty)
            Exit Sub
        End If
        _reportViewer.Fill(StringResources.GetCachedString(1277041427), sql, columns, True, True, Nothing)
    End Sub

    Private Sub BuildPagedHtmlReport()
        Dim detailRs As NORRARA.Dados.Recordset
        Dim groupRs As NORRARA.Dados.Recordset = Nothing
        detailRs = Nothing
        Dim html As New System.Text.StringBuilder()
        Dim criteria As String
        Dim referenceYear As Short
        Dim thirdGroup As String, firstGroup As String, item As String, secondGroup As String
        Dim matchesYear As Boolean
        Dim errorMessage As String
        Dim checkYear As Boolean = True

        criteria = If(Val(EndCodeTextBox.Text) <> 0, StringResources.GetCachedString(1277034737) & Val(EndCodeTextBox.Text), String.Empty) &
            If(Trim(StartCodeTextBox.Text) <> String.Empty, StringResources.GetCachedString(1277034715) & EscapeSqlText(StartCodeTextBox.Text) & StringResources.GetCachedString(1276645316), String.Empty) &
            If(Val(StateTextBox.Text) <> 0, StringResources.GetCachedString(1277035683) & Val(StateTextBox.Text), String.Empty) &
            If(Trim(NameTextBox.Text) <> String.Empty, StringResources.GetCachedString(1277034558) & AppSession.GetDatabase().CarLike & EscapeSqlText(NameTextBox.Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) &
            If(Trim(CityTextBox.Text) <> String.Empty, StringResources.GetCachedString(1277034601) & AppSession.GetDatabase().CarLike & EscapeSqlText(CityTextBox.Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) &
            If(ActiveOnlyCheck.Checked, String.Empty, StringResources.GetCachedString(1277035723)) &
            StringResources.GetCachedString(1277034577) & GetFilteredPeriodSummary(True, True, True, False, True, False, False, 3) & BuildAmountClause()
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        'Preparar o SQL na pesquisa:
        errorMessage = String.Empty
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277040830) & criteria & StringResources.GetCachedString(1277041057), groupRs, errorMessage, True, String.Empty, False) > 0 Then
            Do While Not groupRs.EOF
                firstGroup = String.Empty
                secondGroup = String.Empty
                thirdGroup = String.Empty
                html.Append(StringResources.GetCachedString(1277041119) & Val(groupRs.Value(StringResources.GetCachedString(1276900229))) & StringResources.GetCachedString(1276885856) & groupRs.Value(StringResources.GetCachedString(1276650351)) & StringResources.GetCachedString(1276679197))
                errorMessage = String.Empty
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277040953) & GetFilteredPeriodSummary(True, True, False, False, True, False, False, 3) & StringResources.GetCachedString(1277044353) & GetFilteredPeriodSummary(True, False, True, False, True, False, False, 3) & StringResources.GetCachedString(1277044447) & criteria &
                        StringResources.GetCachedString(1277034737) & Val(groupRs.Value(StringResources.GetCachedString(1276685264))) & StringResources.GetCachedString(1277044709) & groupRs.Value(StringResources.GetCachedString(1276650351)) & StringResources.GetCachedString(1276885380) & StringResources.GetCachedString(1277044684),
                        detailRs, errorMessage, True, String.Empty, False) > 0 Then
                    Do While Not detailRs.EOF
                        matchesYear = False
                        If checkYear AndAlso Val(detailRs.Value(StringResources.GetCachedString(1277028468))) = 1 AndAlso (IsDate(detailRs.Value(StringResources.GetCachedString(1277010307))) And IsDate(detailRs.Value(StringResources.GetCachedString(1277010002)))) Then
                            If Val(detailRs.Value(StringResources.GetCachedString(1277009986))) = 6 Then
                                referenceYear = CShort(Year(DateAdd(DateInterval.Month, Val(detailRs.Value(StringResources.GetCachedString(1277009986))), CDate(detailRs.Value(StringResources.GetCachedString(1277010002))))))
                            Else
                                referenceYear = CShort(Year(DateAdd(DateInterval.Year, Val(detailRs.Value(StringResources.GetCachedString(1277009986))), CDate(detailRs.Value(StringResources.GetCachedString(1277010002))))))
                            End If
                            If referenceYear < Year(Today) Then
                                referenceYear = CShort(Year(Today))
                            End If
                            If Year(CDate(detailRs.Value(StringResources.GetCachedString(1277010307)))) = referenceYear Then
                                matchesYear = True
                            End If
                        End If
                        item = If(IsNumeric(detailRs.Value(StringResources.GetCachedString(1277004799))), NORRARA.Formatacao.ImpZeros(CStr(detailRs.ValueInteger(StringResources.GetCachedString(1277004799))), 5, False, True, False), detailRs.Value(StringResources.GetCachedString(1277004799))) & StringResources.GetCachedString(1276644595)
                        If Val(detailRs.Value(StringResources.GetCachedString(1277019765))) = 1 Then
                            thirdGroup &= item
                        ElseIf Val(detailRs.Value(StringResources.GetCachedString(1277028422))) = 1 Or matchesYear Then
                            secondGroup &= item
                        ElseIf Val(detailRs.Value(StringResources.GetCachedString(1277028468))) = 1 Then
                            firstGroup &= item
                        End If
                        detailRs.MoveNext()
                    Loop
                    detailRs = Nothing
                End If
                html.Append(StringResources.GetCachedString(1277044483) & firstGroup & StringResources.GetCachedString(1277044507))
                html.Append(StringResources.GetCachedString(1277044483) & secondGroup & StringResources.GetCachedString(1277044507))
                html.Append(StringResources.GetCachedString(1277044483) & thirdGroup & StringResources.GetCachedString(1277044507))
                html.Append(StringResources.GetCachedString(1276680144))
                groupRs.MoveNext()
            Loop
        End If
        groupRs = Nothing

        Dim page As String = NORRARA.XHtml.GeraHtmlPaginadoTabela(String.Empty, String.Empty, StringResources.GetCachedString(1277044585), html.ToString(),
            ReportHelper.BuildAddressBlock(StringResources.GetCachedString(1277043825), True, True, True, True, False, True, False, String.Empty) &
            ReportHelper.BuildCustomerBlock(CInt(Val(EndCodeTextBox.Text)), StringResources.GetCachedString(1276829666), True, True, True, False, False, False) &
            StringResources.GetCachedString(1277044132) & FormatPeriodLabel(StringResources.GetCachedString(1276643175), StringResources.GetCachedString(1277040814)) &
            If(Trim(RepresentativeTextBox.Text) <> String.Empty, StringResources.GetCachedString(1277034720) & RepresentativeTextBox.Text, String.Empty) & StringResources.GetCachedString(1277044099),
            1, True, False, String.Empty, 8, String.Empty, String.Empty, StringResources.GetCachedString(1276679601), StringResources.GetCachedString(1276679558), String.Empty)
        html = Nothing
        'Se for Tela
        If _printRequested Then
            Dim preview As PrintPreviewForm = AppHost.AppSession.PrintPreviewForm()
            Dim pageCaption As String = String.Empty
            Dim addAsPage As Boolean = True
            preview.AddPage(page, pageCaption, addAsPage, False)
        End If
    End Sub

    Private Function GetPeriodSummary(ByVal contractNumber As Integer) As String
        Dim rs As NORRARA.Dados.Recordset = Nothing

        GetPeriodSummary = String.Empty
        If contractNumber < 0 Then
            contractNumber = CInt(Val(EndCodeTextBox.Text))
        End If
        Dim errorMessage As String = String.Empty
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277044215) & contractNumber, rs, errorMessage, True, String.Empty, False) <> 0 Then
            If Trim(CStr(rs.Value(StringResources.GetCachedString(1276680353)))) <> String.Empty Then
                GetPeriodSummary &= StringResources.GetCachedString(1276680373) & rs.Value(StringResources.GetCachedString(1276680353))
            End If
            If Trim(CStr(rs.Value(StringResources.GetCachedString(1276684804)))) <> String.Empty Then
                GetPeriodSummary &= StringResources.GetCachedString(1277043975) & rs.Value(StringResources.GetCachedString(1276684804))
            End If
            If Trim(CStr(rs.Value(StringResources.GetCachedString(1276679521)))) <> String.Empty Then
                GetPeriodSummary &= StringResources.GetCachedString(1276854513) & rs.Value(StringResources.GetCachedString(1276679521))
            End If
            If Trim(CStr(rs.Value(StringResources.GetCachedString(1276679533)))) <> String.Empty Then
                GetPeriodSummary &= StringResources.GetCachedString(1276854470) & rs.Value(StringResources.GetCachedString(1276679533))
            End If
            If Trim(CStr(rs.Value(StringResources.GetCachedString(1276682164)))) <> String.Empty Then
                GetPeriodSummary &= StringResources.GetCachedString(1276854485) & rs.Value(StringResources.GetCachedString(1276682164))
            End If
        End If
        rs = Nothing
    End Function

    Private Function GetFilteredPeriodSummary(ByVal qualified As Boolean, ByVal fromStart As Boolean, ByVal toEnd As Boolean, ByVal alternateDate As Boolean, ByVal withAlias As Boolean, ByVal closingDate As Boolean, ByVal grouped As Boolean, ByVal precision As Integer) As String
        Dim startDate As Date = #1/1/1753#, endDate As Date = ResolveUiDate(alternateDate, closingDate)
        If MonthsTextBox.Visible AndAlso Val(MonthsTextBox.Text) > 0 Then
            Dim firstMonth As Date = DateAdd(DateInterval.Month, -(Val(MonthsTextBox.Text) - 1), endDate)
            startDate = New Date(firstMonth.Year, firstMonth.Month, 1)
        End If
        Return BuildCriteriaSql(startDate, endDate, ShowDetailsCheck.Checked, StartDatePicker2.Value, qualified, fromStart, toEnd, alternateDate, withAlias, closingDate, grouped, precision)
    End Function

#End Region

End Class
