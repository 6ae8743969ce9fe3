Partial Public NotInheritable Class QueryForm23
    Inherits Form

#Region "Enderecamento de Clientes"
    Private Sub PrintReport(ByVal omitUnitColumn As Boolean, ByVal omitValueColumn As Boolean, ByVal grouped As Boolean)
        On Error GoTo trata_erro
        Dim sql As String, criteria As String
        criteria = If(Val(CustomerBox.Text) <> 0, StringResources.GetCachedString(1277052218) & Val(CustomerBox.Text), String.Empty) & _
            If(Val(DescriptionToBox.Text) <> 0, StringResources.GetCachedString(1276146076) & Val(DescriptionToBox.Text), String.Empty) & _
            If(Val(CodeToBox.Text) <> 0, StringResources.GetCachedString(1276273968) & Val(CodeToBox.Text), String.Empty) & _
            If(Trim(SearchTextBox.Text) = String.Empty, String.Empty, StringResources.GetCachedString(1276273946) & Replace(SearchTextBox.Text, "'", "''") & StringResources.GetCachedString(1276645316)) & _
            GetCodeDescription() & _
            If(DocumentToBox.Text <> String.Empty, StringResources.GetCachedString(1276273985) & AppSession.GetDatabase().CarLike & Replace(DocumentToBox.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
            BuildPeriodClause() & _
            GetSituationFilter() & _
            If(NotesToBox.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276273321) & Replace(NotesToBox.Text, "'", "''") & StringResources.GetCachedString(1276189780))

        criteria = criteria & If(Not IncludeCanceledCheck.Checked, String.Empty, StringResources.GetCachedString(1276273210) & AppSession.GetDatabase().CDataDB(IssueStartPicker.Value, True) & StringResources.GetCachedString(1276273640) & AppSession.GetDatabase().CDataDB(IssueStartPicker.Value, True) & StringResources.GetCachedString(1276273445))
        criteria = criteria & StringResources.GetCachedString(1276644595) & GetCheckedItemsFilter()
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)
        Dim columnFormats As Array, titleSuffix As String, orderBy As String
        orderBy = FormStateHelpers.JoinCheckedItemNames(ResultList, False, String.Empty)
        orderBy = StringResources.GetCachedString(1276202762) & If(orderBy <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & orderBy
        sql = StringResources.GetCachedString(1276280348) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276927322), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276279968) & criteria & If(grouped, StringResources.GetCachedString(1276279858), String.Empty) & StringResources.GetCachedString(1276279906)
        sql = sql & StringResources.GetCachedString(1276776033) & StringResources.GetCachedString(1276903352) & If(grouped, StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276280262)) & StringResources.GetCachedString(1276280271) & If(Me._printMode = NORRARA.Visual.ModosImpressao.Assinaturas And Me.IsLoaded, StringResources.GetCachedString(1276280191), String.Empty) & StringResources.GetCachedString(1276280146) & _
        EnderecoService.BuildKeyString(StringResources.GetCachedString(1276927322), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276279968) & criteria & StringResources.GetCachedString(1276279407)
        sql = sql & StringResources.GetCachedString(1276776033) & StringResources.GetCachedString(1276903352) & If(grouped, StringResources.GetCachedString(1276648305), StringResources.GetCachedString(1276644140)) & StringResources.GetCachedString(1276279388) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276927322), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276279968) & criteria & StringResources.GetCachedString(1276278958)
        sql = sql & StringResources.GetCachedString(1276776033) & StringResources.GetCachedString(1276278977) & If(Me._printMode = NORRARA.Visual.ModosImpressao.Assinaturas And Me.IsLoaded, StringResources.GetCachedString(1276278871), String.Empty) & StringResources.GetCachedString(1276279206) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276927322), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276279968) & criteria & StringResources.GetCachedString(1276279407)
        sql = sql & StringResources.GetCachedString(1276776033) & StringResources.GetCachedString(1276282598) & If(Me._printMode = NORRARA.Visual.ModosImpressao.Assinaturas And Me.IsLoaded, StringResources.GetCachedString(1276278871), String.Empty) & StringResources.GetCachedString(1276282384) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276927322), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276279968) & criteria
        sql = sql & StringResources.GetCachedString(1276644595) & orderBy

        If omitUnitColumn And omitValueColumn Then
            titleSuffix = StringResources.GetCachedString(1276282661)
            columnFormats = New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276827944), StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140)}
        ElseIf omitUnitColumn Then
            titleSuffix = StringResources.GetCachedString(1276282681)
            columnFormats = New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276827944), StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276834650) & ReportHelper.BuildDelimiterText(True)}
        ElseIf omitValueColumn Then
            titleSuffix = StringResources.GetCachedString(1276282646)
            columnFormats = New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276827944), StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True), StringResources.GetCachedString(1276644140)}
        Else
            titleSuffix = String.Empty
            columnFormats = New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276827944), StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildDelimiterText(True)}
        End If

        If Me.IsLoaded Then
            Dim preview As PrintPreviewForm : preview = AppHost.AppSession.PrintPreviewForm
            preview.ConfigureSource(StringResources.GetCachedString(1276282731) & titleSuffix, sql, columnFormats, String.Empty, -1, True, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            Me._reportRenderer.Fill(StringResources.GetCachedString(1276282731) & titleSuffix, sql, columnFormats, True, True, Nothing)
        End If
        Exit Sub
trata_erro:
        Me._queryFailed = True
        NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)
    End Sub
    Private Function GetSituationFilter() As String
        If AppSession.Session.FeatureFlags.HideSituationFilter Then Return String.Empty
        If StatusCombo.Text = StringResources.GetCachedString(1276644933) Then Return String.Empty
        Dim situation As Double, filter As String
        situation = Val(StatusCombo.Text) : filter = String.Empty
        If situation = 0 Then filter = StringResources.GetCachedString(1276282027) Else If situation = 1 Then filter = StringResources.GetCachedString(1276282061)
        Return filter
    End Function
    Private Sub HandleLookupAction(ByVal action As Integer, ByVal index As Integer)
        On Error Resume Next
        If action < 0 Then
            FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.SelectionForm, False, False, True, True, StringResources.GetCachedString(1276647189), DialogMode.Normal, DialogResult.None)
        Else
            Select Case Val(PeriodCombo.Text)
                Case 0, 2, 3, 12, 15
                    If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.SelectionForm, False, False, True, True, StringResources.GetCachedString(1276647189), DialogMode.Normal, DialogResult.None) Then
                        If Val(ResultGrid.TextMatrix(ResultGrid.Row, 0)) <> 0 Then AppHost.AppSession.SelectionForm.ReferenceTextBox.Text = Val(ResultGrid.TextMatrix(ResultGrid.Row, 0)) : AppHost.AppSession.SelectionForm.LoadCustomerData()
                    End If
                Case 23
                    If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.SelectionForm, False, False, True, True, StringResources.GetCachedString(1276647189), DialogMode.Normal, DialogResult.None) Then
                        If Val(ResultGrid.TextMatrix(ResultGrid.Row, 2)) <> 0 Then AppHost.AppSession.SelectionForm.ReferenceTextBox.Text = Val(ResultGrid.TextMatrix(ResultGrid.Row, 2)) : AppHost.AppSession.SelectionForm.LoadCustomerData()
                    End If
                Case Else : Call FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.SelectionForm, False, False, True, True, StringResources.GetCachedString(1276647189), DialogMode.Normal, DialogResult.None)
            End Select
        End If
        On Error GoTo 0
    End Sub
    Private Sub PrintMonthlyReport()
        On Error GoTo trata_erro
        Dim report As String, monthIndex As Integer, criteria As String, mainRs As NORRARA.Dados.Recordset = Nothing, sql As String, monthDate As DateTime, monthCount As Integer, monthValue As Double, linesPerRecord As Integer, auxRs As NORRARA.Dados.Recordset = Nothing, dateField As String, pageNumber As Integer, code As String, secondValue As Double, months() As DateTime

        Dim startDate As DateTime, endDate As DateTime, lineCount As Integer
        startDate = StartDatePicker.Value
        endDate = EndDatePicker.Value
        dateField = StringResources.GetCachedString(1276822729)
        monthCount = Math.Abs(DateDiff(DateInterval.Month, startDate, endDate))
        criteria = If(Val(CustomerBox.Text) <> 0, StringResources.GetCachedString(1277052218) & Val(CustomerBox.Text), String.Empty) & _
            If(Val(DescriptionToBox.Text) <> 0, StringResources.GetCachedString(1276146076) & Val(DescriptionToBox.Text), String.Empty) & _
            If(Val(CodeToBox.Text) <> 0, StringResources.GetCachedString(1276273968) & Val(CodeToBox.Text), String.Empty) & _
            If(Trim(SearchTextBox.Text) = String.Empty, String.Empty, StringResources.GetCachedString(1276273946) & Replace(SearchTextBox.Text, "'", "''") & StringResources.GetCachedString(1276645316)) & _
            GetCodeDescription() & _
            If(DocumentToBox.Text <> String.Empty, StringResources.GetCachedString(1276273985) & AppSession.GetDatabase().CarLike & Replace(DocumentToBox.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
            BuildPeriodClause() & _
            GetSituationFilter() & _
            If(NotesToBox.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276276438) & Replace(NotesToBox.Text, "'", "''") & StringResources.GetCachedString(1276885380))
        criteria = criteria & If(Not IncludeCanceledCheck.Checked, String.Empty, StringResources.GetCachedString(1276273210) & AppSession.GetDatabase().CDataDB(IssueStartPicker.Value, True) & StringResources.GetCachedString(1276273640) & AppSession.GetDatabase().CDataDB(IssueStartPicker.Value, True) & StringResources.GetCachedString(1276273445))
        criteria = criteria & StringResources.GetCachedString(1276644595) & GetCheckedItemsFilter()
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        Dim header As String, orderBy As String
        Dim grandTotal As Double, firstTotal As Double, secondTotal As Double, monthValues() As Double
        orderBy = FormStateHelpers.JoinCheckedItemNames(ResultList, True, String.Empty)

        sql = StringResources.GetCachedString(1276281979) & criteria
        If AppSession.GetDatabase().TBExecutaSql(sql, auxRs, String.Empty, True, String.Empty, False) > 0 Then
            grandTotal = CDbl(ReportHelper.FormatUnitCell(NORRARA.Numeros.ExtrairNumero(auxRs.Value(StringResources.GetCachedString(1276900229))), String.Empty, True))
        End If
        sql = StringResources.GetCachedString(1276282168) & criteria & StringResources.GetCachedString(1276281361) & orderBy
        If AppSession.GetDatabase().TBExecutaSql(sql, mainRs, String.Empty, True, String.Empty, False) <= 0 Then Exit Sub

        pageNumber = 1
        report = String.Empty
        ReDim monthValues(monthCount), months(monthCount)
        For monthIndex = 0 To monthCount
            monthDate = DateAdd(DateInterval.Month, monthIndex, endDate)
            sql = StringResources.GetCachedString(1276281766) & AppSession.GetDatabase().MontaCriteriosSql(criteria & StringResources.GetCachedString(1276281701) & dateField & StringResources.GetCachedString(1277043279) & Year(monthDate) & StringResources.GetCachedString(1276281668) & dateField & StringResources.GetCachedString(1277043279) & Month(monthDate), True)
            If AppSession.GetDatabase().TBExecutaSql(sql, auxRs, String.Empty, True, String.Empty, False) > 0 Then
                monthValue = CDbl(ReportHelper.FormatUnitCell(NORRARA.Numeros.ExtrairNumero(auxRs.Value(StringResources.GetCachedString(1276900229))), String.Empty, True))
            Else
                monthValue = 0
            End If
            months(monthIndex) = monthDate : monthValues(monthIndex) = monthValue
        Next
        header = StringResources.GetCachedString(1276174529) & NORRARA.Formatacao.Formata_Data(endDate, NORRARA.Formatacao.FormatoDatas.dsdt) & StringResources.GetCachedString(1276868679) & NORRARA.Formatacao.Formata_Data(startDate, NORRARA.Formatacao.FormatoDatas.dsdt) & StringResources.GetCachedString(1276837057) '//Cabeçalho

        linesPerRecord = Fix((monthCount + 1) / 3) + 1
        If (monthCount + 1) Mod 3 <> 0 Then linesPerRecord = linesPerRecord + 1
        AppSession.ProgressPopup.Show(mainRs.RecordCount, StringResources.GetCachedString(1276207858), String.Empty, True, True)
        Me.Enabled = False
        NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, Nothing)
        Dim printer As NORRARA.Impressao.TextPrinterEsc

        Do
            If lineCount > 56 Or linesPerRecord + lineCount > 56 Or mainRs.EOF Then
                report = ReportHelper.BuildReportHeader(StringResources.GetCachedString(1276280996), header, True, pageNumber, True, False, True, False, False, Nothing) & New String("-"c, 134) & StringResources.GetCachedString(1276207630) & Space(76) & StringResources.GetCachedString(1276207716) & New String("-"c, 134) & StringResources.GetCachedString(1276644135) & report
                If Me._printMode = NORRARA.Visual.ModosImpressao.Normal Then
                    printer = New NORRARA.Impressao.TextPrinterEsc(CInt(ReportHelper.IsTextPrintEnabled(AppSession.DefaultPrinter.DeviceName)))
                    AppHost.AppSession.PrintPreviewForm.AddPage(report, printer.Compactado & report, True, False)
                ElseIf Me._printMode = NORRARA.Visual.ModosImpressao.Assinaturas Then
                    AppHost.AppSession.PrintPreviewForm.AddPage(StringResources.GetCachedString(1276207684) & report, String.Empty, True, False)
                End If
                report = String.Empty : lineCount = 0 : pageNumber = pageNumber + 1
                If mainRs.EOF Then Exit Do
            End If
            code = mainRs.Value(StringResources.GetCachedString(1276644844)) : firstTotal = NORRARA.Numeros.ExtrairNumero(mainRs.Value(StringResources.GetCachedString(1276208059))) : secondTotal = NORRARA.Numeros.ExtrairNumero(mainRs.Value(StringResources.GetCachedString(1276208014)))
            report = report & NORRARA.Formatacao.FormatEx(code, StringResources.GetCachedString(1276834912), False, True, False, False) & StringResources.GetCachedString(1276679867) & NORRARA.Formatacao.FormatEx(mainRs.Value(StringResources.GetCachedString(1276650351)), New String("@"c, 29) & StringResources.GetCachedString(1276641638), False, True, False, False) & Space(47) & NORRARA.Formatacao.FormatEx(firstTotal, StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True), False, True, False, False) & StringResources.GetCachedString(1276644595) & NORRARA.Formatacao.FormatEx(secondTotal, StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), False, True, False, False) & StringResources.GetCachedString(1276208029)
            report = report & StringResources.GetCachedString(1276208107)
            For monthIndex = 0 To monthCount
                monthDate = months(monthIndex)
                sql = StringResources.GetCachedString(1276280982) & AppSession.GetDatabase().MontaCriteriosSql(criteria & StringResources.GetCachedString(1276281701) & dateField & StringResources.GetCachedString(1277043279) & Year(monthDate) & StringResources.GetCachedString(1276281668) & dateField & StringResources.GetCachedString(1277043279) & Month(monthDate) & StringResources.GetCachedString(1276857679) & code & StringResources.GetCachedString(1276645316), True)
                If AppSession.GetDatabase().TBExecutaSql(sql, auxRs, String.Empty, True, String.Empty, False) > 0 Then
                    monthValue = CDbl(ReportHelper.FormatUnitCell(NORRARA.Numeros.ExtrairNumero(auxRs.Value(StringResources.GetCachedString(1276900229))), String.Empty, True)) : secondValue = CDbl(ReportHelper.FormatTwoDecimals(NORRARA.Numeros.ExtrairNumero(auxRs.Value(StringResources.GetCachedString(1276651479))), String.Empty))
                Else
                    monthValue = 0 : secondValue = 0
                End If
                If ((monthIndex Mod 3) = 0) And monthIndex <> 0 Then report = report & StringResources.GetCachedString(1276207151)
                report = report & NORRARA.Formatacao.Format(monthDate, StringResources.GetCachedString(1276207164), False) & StringResources.GetCachedString(1276683989) & NORRARA.Formatacao.FormatEx(monthValue, StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True), False, True, False, False) & StringResources.GetCachedString(1276207119) & NORRARA.Formatacao.FormatEx(secondValue, StringResources.GetCachedString(1276207130) & ReportHelper.BuildDelimiterText(True), False, True, False, False) & StringResources.GetCachedString(1276679545)
            Next
            report = report & StringResources.GetCachedString(1276644135)
            AppSession.ProgressPopup.Update(-1, String.Empty, False)
            lineCount = lineCount + linesPerRecord : mainRs.MoveNext()
        Loop
        If Me._printMode = NORRARA.Visual.ModosImpressao.Assinaturas Then report = report & StringResources.GetCachedString(1276207708) 'quebra de pagina
        AppSession.ProgressPopup.Hide(True)
        Me.Enabled = True
        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
        Exit Sub
trata_erro:
        Me._queryFailed = True
        NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)
        AppSession.ProgressPopup.Hide(True) : Me.Enabled = True
        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
    End Sub
#End Region
End Class
