' Builds a month-by-month text report from the form's filter controls. It first combines the
' filters into one criteria string and uses it to query the list of items. For each item, it then
' queries every month between the two date pickers and writes the monthly figures three to a row
' beneath the item's row. The rows build up in TITLE and are flushed as pages into the shared
' print preview form once 56 lines would be exceeded or the items run out. The progress popup,
' form enablement and cursor are set before the item loop and restored on both the normal exit and
' the error exit.
Partial Public NotInheritable Class ReportForm
    Inherits Form

    Private Sub PrintMonthlyReport() 'Report Genérico por todos os itens por data (ocorrencia do lançamento)
        Dim Linhas As Integer
        ' Any runtime error after this point jumps to ErrFind, even midway through the page loop;
        ' the handler does not remove pages already added to the preview.
        On Error GoTo ErrFind

        Dim sql As String
        Dim Texto As String
        Dim Considerar As String
        Dim CampoData As String
        Dim rsBase As NORRARA.Dados.Recordset = Nothing
        Dim rsItem As NORRARA.Dados.Recordset = Nothing
        Dim Total As Double
        Dim i As Integer
        Dim TotalSimulados As Integer
        Dim Simulado As Double
        Dim Somar As Double
        Dim SimuladoItem As Double
        Dim SomarItem As Double
        Dim SimuladosMes() As Double
        Dim Contador As Integer
        Dim Datas() As Date
        Dim TITLE As String
        Dim DataIni As Date
        Dim DataFim As Date
        Dim Fatias As Integer
        Dim DataItem As Date
        Dim Aluno As String
        Dim CodigoItem As String
        Dim PrinterEsc As NORRARA.Impressao.TextPrinterEsc

        DataIni = dtp1.Value
        DataFim = dtp2.Value
        CampoData = StringResources.GetCachedString(1276822729)
        ' The month difference is taken as an absolute value, so the picker order does not matter:
        ' Jan to Apr and Apr to Jan both give 3, meaning four months indexed 0 to 3.
        TotalSimulados = CInt(System.Math.Abs(DateDiff(DateInterval.Month, DataIni, DataFim)))
        ' Each numeric filter is appended only when its box parses to a non-zero number, single
        ' quotes in the free-text filter are doubled, and both picker dates are always included.
        Considerar = If(Val(txtCompanyCode.Text) <> 0, StringResources.GetCachedString(1276190291) & CStr(Val(txtCompanyCode.Text)), String.Empty) &
                     If(Val(txtLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190649) & CStr(Val(txtLinkedCode.Text)), String.Empty) &
                     If(Val(txtSecondaryLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190689) & CStr(Val(txtSecondaryLinkedCode.Text)), String.Empty) &
                     If(txtFirstValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190665) & CStr(Val(txtFirstValue.Text))) &
                     If(txtSecondValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190518) & CStr(Val(txtSecondValue.Text))) &
                     StringResources.GetCachedString(1276206302) & AppSession.GetDatabase().CDataDB(dtp2.Value, True) &
                     StringResources.GetCachedString(1277163412) & AppSession.GetDatabase().CDataDB(dtp1.Value, True) &
                     StringResources.GetCachedString(1276198358) & BuildItemList(True, StringResources.GetCachedString(1276718919)) & BuildTextFilter(StringResources.GetCachedString(1276718919)) &
                     If(txtFiltro.Text = String.Empty, String.Empty,
                     StringResources.GetCachedString(1277163131) & Replace(txtFiltro.Text, "'", "''") & StringResources.GetCachedString(1276885380))
        Considerar = Considerar & StringResources.GetCachedString(1276644595) & GetCheckedItemsText()

        ' This processed string is the common base for the item query and every per-month query
        ' below.
        Considerar = AppSession.GetDatabase().MontaCriteriosSql(Considerar, True)

        ' These checked names are appended only to the item list query, not to the monthly
        ' queries.
        Aluno = FormStateHelpers.JoinCheckedItemNames(_fieldsCheckList, True, String.Empty)

        sql = StringResources.GetCachedString(1276208833) & Considerar
        If AppSession.GetDatabase().TBExecutaSql(sql, rsBase, "", True, String.Empty, False) > 0 Then Total = CDbl(ReportHelper.FormatUnitCell(CStr(NORRARA.Numeros.AjustaDecimais(rsBase.Value(StringResources.GetCachedString(1276900229)))), String.Empty, True))

        sql = StringResources.GetCachedString(1276209131) & Considerar & StringResources.GetCachedString(1276208153) & Aluno
        ' Leaving here needs no cleanup, because the popup, the disabled form and the wait cursor
        ' are only set further down.
        If AppSession.GetDatabase().TBExecutaSql(sql, rsItem, "", True, String.Empty, False) <= 0 Then Exit Sub

        Contador = 1
        TITLE = String.Empty
        ReDim SimuladosMes(TotalSimulados)
        ReDim Datas(TotalSimulados)

        For i = 0 To TotalSimulados
            ' Months are stepped forward from the earlier picker date, and Datas keeps them so
            ' that the per-item loop reuses exactly the same months.
            DataItem = DateAdd(DateInterval.Month, i, If(DataIni < DataFim, DataIni, DataFim))
            ' The month filter appends DataItem's year and month, each compared against CampoData,
            ' to the already processed criteria, and the whole string is passed through
            ' MontaCriteriosSql again.
            sql = StringResources.GetCachedString(1276208574) & AppSession.GetDatabase().MontaCriteriosSql(Considerar & StringResources.GetCachedString(1276207777) & CampoData & StringResources.GetCachedString(1277043279) & Year(DataItem) & StringResources.GetCachedString(1276207755) & CampoData & StringResources.GetCachedString(1277043279) & Month(DataItem), True)
            If AppSession.GetDatabase().TBExecutaSql(sql, rsBase, "", True, String.Empty, False) > 0 Then
                Simulado = CDbl(ReportHelper.FormatUnitCell(CStr(NORRARA.Numeros.AjustaDecimais(rsBase.Value(StringResources.GetCachedString(1276900229)))), String.Empty, True))
            Else
                Simulado = 0
            End If
            Datas(i) = DataItem
            SimuladosMes(i) = Simulado
        Next

        ' The subtitle gives DataFim's month first, then DataIni's.
        Texto = StringResources.GetCachedString(1276174529) & NORRARA.Formatacao.Formata_Data(DataFim, NORRARA.Formatacao.FormatoDatas.fdMes) & StringResources.GetCachedString(1276868679) & NORRARA.Formatacao.Formata_Data(DataIni, NORRARA.Formatacao.FormatoDatas.fdMes) & StringResources.GetCachedString(1276837057)

        ' Fatias is the number of lines charged to Linhas for each item, equal to
        ' ceiling((TotalSimulados+1)/3) + 1. For TotalSimulados 3 (four months): Fix(4/3)+1 = 2,
        ' then 4 Mod 3 <> 0 adds one, giving 3. For TotalSimulados 2: Fix(3/3)+1 = 2, with nothing
        ' added.
        Fatias = CInt(Fix((TotalSimulados + 1) / 3) + 1)
        If (TotalSimulados + 1) Mod 3 <> 0 Then Fatias = Fatias + 1
        ' The popup total is the item count, and Update is called once per item in the loop.
        AppSession.ProgressPopup.Show(rsItem.RecordCount, StringResources.GetCachedString(1276207858), String.Empty, True, True)
        Me.Enabled = False
        NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, Nothing)

        Do
            ' This check runs before each item is added. A page is emitted when the lines already
            ' used, or those plus this item's Fatias, exceed 56, so an item's block always stays
            ' on one page. At EOF the check emits the final, possibly partial, page.
            If Linhas > 56 Or (Fatias + Linhas) > 56 Or rsItem.EOF Then
                ' At this point TITLE holds the accumulated item rows; the header and the column
                ' rules are put in front of them, so the same variable becomes the full page text,
                ' with Contador as the page number.
                TITLE = ReportHelper.BuildReportHeader(StringResources.GetCachedString(1276207835), Texto, True, Contador, True, False, True, False, False, Nothing) &
                        New String("-"c, 134) &
                        StringResources.GetCachedString(1276207630) &
                        Space(76) &
                        StringResources.GetCachedString(1276207716) &
                        New String("-"c, 134) &
                        StringResources.GetCachedString(1276644135) &
                        TITLE
                ' In text mode the page is passed both plain and prefixed with
                ' PrinterEsc.Compactado. Any mode other than Texto or Grafico adds no page, but
                ' Contador still advances.
                If _printMode = NORRARA.Visual.ModosImpressao.Texto Then
                    PrinterEsc = New NORRARA.Impressao.TextPrinterEsc(ReportHelper.IsTextPrintEnabled(AppSession.DefaultPrinter.DeviceName))
                    AppHost.AppSession.PrintPreviewForm().AddPage(TITLE, PrinterEsc.Compactado & TITLE, True, False)
                ElseIf _printMode = NORRARA.Visual.ModosImpressao.Grafico Then
                    AppHost.AppSession.PrintPreviewForm().AddPage(StringResources.GetCachedString(1276207684) & TITLE & StringResources.GetCachedString(1276207708), "", True, False)
                End If
                TITLE = String.Empty
                Linhas = 0
                Contador = Contador + 1
                ' The exit comes only after the flush, so the last page's items are always sent to
                ' the preview.
                If rsItem.EOF Then Exit Do
            End If

            CodigoItem = CStr(rsItem.Value(StringResources.GetCachedString(1276644844)))
            SimuladoItem = CDbl(NORRARA.Numeros.AjustaDecimais(rsItem.Value(StringResources.GetCachedString(1276208059))))
            SomarItem = CDbl(NORRARA.Numeros.AjustaDecimais(rsItem.Value(StringResources.GetCachedString(1276208014))))
            TITLE += NORRARA.Formatacao.FormatEx(CodigoItem, StringResources.GetCachedString(1276834912), False, True, False, False) _
                   & StringResources.GetCachedString(1276679867) _
                   & NORRARA.Formatacao.FormatEx(CStr(rsItem.Value(StringResources.GetCachedString(1276650351))), New String("@"c, 29) & StringResources.GetCachedString(1276641638), False, True, False, False) _
                   & Space(47) _
                   & NORRARA.Formatacao.FormatEx(CStr(SimuladoItem), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True), False, True, False, False) _
                   & StringResources.GetCachedString(1276644595) _
                   & NORRARA.Formatacao.FormatEx(CStr(SomarItem), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), False, True, False, False) _
                   & StringResources.GetCachedString(1276208029)
            TITLE += StringResources.GetCachedString(1276208107)

            For i = 0 To TotalSimulados
                DataItem = Datas(i)
                ' This runs one query per item per month, so 40 items over 12 months means 480
                ' queries; single quotes in the item code are doubled before it is embedded.
                sql = StringResources.GetCachedString(1276208122) & AppSession.GetDatabase().MontaCriteriosSql(Considerar & StringResources.GetCachedString(1276207777) & CampoData & StringResources.GetCachedString(1277043279) & Year(DataItem) & StringResources.GetCachedString(1276207755) & CampoData & StringResources.GetCachedString(1277043279) & Month(DataItem) & StringResources.GetCachedString(1276857679) & Replace(CodigoItem, "'", "''") & StringResources.GetCachedString(1276645316), True)
                If AppSession.GetDatabase().TBExecutaSql(sql, rsBase, "", True, String.Empty, False) > 0 Then
                    Simulado = CDbl(ReportHelper.FormatUnitCell(CStr(NORRARA.Numeros.AjustaDecimais(rsBase.Value(StringResources.GetCachedString(1276900229)))), String.Empty, True))
                    Somar = CDbl(ReportHelper.FormatTwoDecimals(CStr(NORRARA.Numeros.AjustaDecimais(rsBase.Value(StringResources.GetCachedString(1276651479)))), String.Empty))
                Else
                    Simulado = 0
                    Somar = 0
                End If
                ' A separator is inserted before month indexes 3, 6, 9 and so on, which gives the
                ' three-months-per-row grouping that Fatias counts.
                If i Mod 3 = 0 And i <> 0 Then TITLE += StringResources.GetCachedString(1276207151)
                TITLE += NORRARA.Formatacao.Format(CStr(DataItem), StringResources.GetCachedString(1276207164), False) _
                       & StringResources.GetCachedString(1276683989) _
                       & NORRARA.Formatacao.FormatEx(CStr(Simulado), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True), False, True, False, False) _
                       & StringResources.GetCachedString(1276207119) _
                       & NORRARA.Formatacao.FormatEx(CStr(Somar), StringResources.GetCachedString(1276207130) & ReportHelper.BuildDelimiterText(True), False, True, False, False) _
                       & StringResources.GetCachedString(1276679545)
            Next

            TITLE += StringResources.GetCachedString(1276644135)

            AppSession.ProgressPopup.Update(-1, String.Empty, False)

            ' This item's lines are charged to the current page before moving to the next record.
            Linhas += Fatias
            rsItem.MoveNext()
        Loop

        AppSession.ProgressPopup.Hide(True)
        Me.Enabled = True
        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
        ' Stops a successful run from falling through into the error handler.
        Exit Sub
ErrFind:
        ' Repeats the normal-exit restoration, because the error may be raised after the form was
        ' disabled and the popup shown.
        NORRARA.Geral.ExibeErros(Err.GetException(), String.Empty)
        AppSession.ProgressPopup.Hide(True)
        Me.Enabled = True
        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
    End Sub

End Class
