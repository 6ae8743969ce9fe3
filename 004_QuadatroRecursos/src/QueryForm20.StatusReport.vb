' Builds a paginated listing of Cliente records and sends it to the print preview as text pages or
' as one HTML table, and also handles a few form lookups. PrintReport joins criteria from the
' form's boxes with the fragments from BuildStatusFilter and BuildDataFilter. It runs the query
' once to count rows, then again to walk them, adding a fixed-size block per record and flushing a
' page whenever the line budget is passed. The class fields _printMode and _previewMode choose the
' output shape. _queryFailed is set only by the error path. The remaining handlers open editor
' forms or fill labels from single-field table reads.
Imports System.Text
Imports NORRARA
Imports NORRARA.Dados
Imports NORRARA.Visual
Imports NORRARA.Geral
Imports NORRARA.Formatacao
Imports NORRARA.Enderecos
Imports NORRARA.XHtml
Imports NORRARA.Impressao

Partial Public NotInheritable Class QueryForm20
    Inherits System.Windows.Forms.Form

#Region "Variáveis"

#End Region

#Region "Funções"

    ''' <summary>
    ''' Returns an empty string when the status combo shows the cached no-selection text. Otherwise
    ''' it appends one fragment for each of the type values 0, 1 and 2 that the type combo selects;
    ''' the no-selection text selects all three. Example: type "1" and status "3" yield only the
    ''' second fragment, carrying 3. Because Val turns non-numeric text into 0, an unrecognised type
    ''' text picks the first fragment.
    ''' </summary>
    Private Function BuildStatusFilter() As String
        If GetStatusCombo().Text = StringResources.GetCachedString(1276644933) Then
            Return ""
        Else
            Dim filter As String = ""
            If GetTypeCombo().Text = StringResources.GetCachedString(1276644933) Or Val(GetTypeCombo().Text) = 0 Then
                filter = StringResources.GetCachedString(1275674140) & CStr(Val(GetStatusCombo().Text)) & StringResources.GetCachedString(1276645201)
            End If
            If GetTypeCombo().Text = StringResources.GetCachedString(1276644933) Or Val(GetTypeCombo().Text) = 1 Then
                filter = filter & StringResources.GetCachedString(1275674181) & CStr(Val(GetStatusCombo().Text)) & StringResources.GetCachedString(1276645201)
            End If
            If GetTypeCombo().Text = StringResources.GetCachedString(1276644933) Or Val(GetTypeCombo().Text) = 2 Then
                filter = filter & StringResources.GetCachedString(1275674546) & CStr(Val(GetStatusCombo().Text)) & StringResources.GetCachedString(1276645201)
            End If
            Return filter
        End If
    End Function

    ''' <summary>
    ''' Adds a date-range fragment only when the feature flag and the range checkbox are both on.
    ''' Both picker values go through CDataDB so they reach the SQL in the database's date format.
    ''' </summary>
    Private Function BuildDataFilter() As String
        Dim filter As String = ""
        If AppSession.Session.FeatureFlags.IsEnabled(False, False) AndAlso GetDateRangeCheck().Checked Then
            filter = StringResources.GetCachedString(1275674595) & AppSession.GetDatabase().CDataDB(CStr(GetEndDatePicker().Value), True) & StringResources.GetCachedString(1275674565) & AppSession.GetDatabase().CDataDB(CStr(GetFinalDatePicker().Value), True)
        End If
        Return filter
    End Function

#End Region

#Region "Sub-Rotinas"

    ''' <summary>
    ''' Any runtime error jumps to Erros, which flags the failure and hides the progress popup.
    ''' </summary>
    Private Sub PrintReport()
        On Error GoTo Erros

        Dim records As Recordset = Nothing
        Dim reportText, nameLine As String
        Dim lineCount As Integer
        Dim html As StringBuilder = Nothing
        ' Each optional criterion is added only when its box is non-blank, or non-zero for numeric
        ' boxes read through Val. Text values have single quotes doubled and are wrapped in
        ' CarLike for pattern matching, so "O'Neil" becomes "O''Neil". The value box is quoted but
        ' not wrapped in CarLike.
        Dim filter As String = GetOwnerFilter() &
            If(GetToText().Text <> "", StringResources.GetCachedString(1276305223) & AppSession.GetDatabase().CarLike & Replace(GetToText().Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), "") &
            If(Val(GetCityText().Text) <> 0, StringResources.GetCachedString(1277035683) & CStr(Val(GetCityText().Text)), "") &
            If(GetMaxAmountText().Text <> "", StringResources.GetCachedString(1276304551) & AppSession.GetDatabase().CarLike & Replace(GetMaxAmountText().Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), "") &
            If(GetContactText().Text <> "", StringResources.GetCachedString(1276295686) & AppSession.GetDatabase().CarLike & Replace(GetContactText().Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), "") &
            If(GetValueBox().Text <> "", StringResources.GetCachedString(1276227894) & Replace(GetValueBox().Text, "'", "''") & StringResources.GetCachedString(1276645316), "") &
            If(Val(GetNumberText().Text) <> 0, StringResources.GetCachedString(1275670504) & CStr(Val(GetNumberText().Text)), "") &
            If(Val(GetNameText().Text) <> 0, StringResources.GetCachedString(1275670474) & CStr(Val(GetNameText().Text)), "") &
            If(GetAmountText().Text <> "", StringResources.GetCachedString(1276304522) & AppSession.GetDatabase().CarLike & Replace(GetAmountText().Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), "") &
            If(Val(GetEmailText().Text) <> 0, StringResources.GetCachedString(1275670308) & CStr(Val(GetEmailText().Text)), "") &
            If(Val(GetCodeText().Text) <> 0, StringResources.GetCachedString(1275669124) & CStr(Val(GetCodeText().Text)) & StringResources.GetCachedString(1276644587), "") &
            GetSituationFilter() & BuildStatusFilter() & BuildDataFilter()
        filter = AppSession.GetDatabase().MontaCriteriosSql(filter, True)

        Dim page As Integer
        Dim sql, pageTitle, orderBy As String
        Dim maxLines As Integer

        Dim resultList As NORRARA.Visual.ListView = GetResultList()
        ' The names of the checked result-list items, joined together, become the ordering text
        ' appended after the filter.
        Dim checkedNames As String = FormStateHelpers.JoinCheckedItemNames(resultList, True, "")
        SetResultList(resultList)
        orderBy = checkedNames

        ' Key strings for the principal and billing address records of the Cliente entity are
        ' spliced between cached SQL pieces, with the filter and the ordering placed last.
        sql = StringResources.GetCachedString(1275671120) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276858089), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1275670780) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276858089), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Cobranca) & StringResources.GetCachedString(1275670553) & filter & StringResources.GetCachedString(1276644595) & orderBy

        ' This first run only supplies RecordCount, so an empty result exits before any popup is
        ' shown.
        AppSession.GetDatabase().TBExecutaSql(sql, records, "", False, "", False)

        If records.RecordCount <= 0 Then Exit Sub

        pageTitle = ""
        reportText = ""
        page = 1
        lineCount = 0

        ' The count sizes the progress popup, and the query is run again with the fourth argument
        ' set to True for the pass that walks the rows.
        AppSession.ProgressPopup.Show(records.RecordCount, "", "", True, True)
        records = Nothing
        AppSession.GetDatabase().TBExecutaSql(sql, records, "", True, "", False)

        If _printMode = ModosImpressao.Html Then
            html = New StringBuilder()
        End If

        ' With seven lines counted per record and a flush only once lineCount exceeds maxLines, a
        ' page holds 8 records at 50 (56 > 50) and 10 records at 68 (70 > 68).
        maxLines = If(_printMode = ModosImpressao.Html And _previewMode, 68, 50)

        Dim printer As TextPrinterEsc

        Do
            ' The check sits at the top of the loop, so reaching EOF still flushes the last
            ' partial page before leaving.
            If lineCount > maxLines Or records.EOF Then
                If _printMode = ModosImpressao.Texto Then
                    ' In text mode each page gets a header carrying its page number and a 134-dash
                    ' rule. The page is passed twice, plain and prefixed with the printer's
                    ' Compactado sequence.
                    reportText = ReportHelper.BuildReportHeader(StringResources.GetCachedString(1275670953), pageTitle, True, page, True, _printMode = ModosImpressao.Html, True, False, False, Nothing) & New String("-"c, 134) & StringResources.GetCachedString(1276644135) & reportText
                    printer = New TextPrinterEsc(CType(ReportHelper.IsTextPrintEnabled(AppSession.DefaultPrinter.DeviceName), TextPrinterEsc.PadroesImpressaoModoTexto))
                    My.Forms.PrintPreviewForm.AddPage(reportText, printer.Compactado & reportText, True, False)
                ElseIf _printMode = ModosImpressao.Html Then
                    ' In HTML mode the 134-character dash and dot rules are swapped for cached
                    ' markup. The page separator is added only when records remain.
                    reportText = Replace(reportText, New String("-"c, 134), StringResources.GetCachedString(1276679749))
                    reportText = Replace(reportText, New String("."c, 134), StringResources.GetCachedString(1276895145))
                    html.Append(StringResources.GetCachedString(1276858940) & reportText & StringResources.GetCachedString(1276858888) & If(records.EOF, "", StringResources.GetCachedString(1275671008)))
                End If

                ' Resetting here starts the next page's budget, and page advances once per flush.
                lineCount = 0
                page += 1
                reportText = ""

                If records.EOF Then Exit Do
            End If

            ' A blank name field gives an empty nameLine. Otherwise the name is wrapped in cached
            ' delimiters, plus an outer wrapper in HTML preview.
            nameLine = Trim(CStr(If(Trim(CStr(records.Value(StringResources.GetCachedString(1276680353)))) = "", "", records.Value(StringResources.GetCachedString(1276680353)))))
            If nameLine <> "" Then
                nameLine = StringResources.GetCachedString(1276641359) & nameLine & StringResources.GetCachedString(1276644587)
                If _printMode = ModosImpressao.Html And _previewMode Then
                    nameLine = StringResources.GetCachedString(1276278871) & nameLine & StringResources.GetCachedString(1276338643)
                End If
            End If

            ' HTML preview prepends the other field unshaped. Text output passes the joined value
            ' through FormatEx with an 87-character '@' mask so the following columns line up.
            If _printMode = ModosImpressao.Html And _previewMode Then
                nameLine = records.Value(StringResources.GetCachedString(1276645214)) & nameLine
            Else
                nameLine = FormatEx(records.Value(StringResources.GetCachedString(1276645214)) & nameLine, New String("@"c, 87) & StringResources.GetCachedString(1276641638), False, True, False, False)
            End If

            ' First block line: the name line, five spaces, then a labelled numeric field read
            ' through Val.
            reportText = reportText & StringResources.GetCachedString(1275670980) & nameLine & Space(5) & StringResources.GetCachedString(1275671007) & CStr(Val(records.Value(StringResources.GetCachedString(1276644844)))) & StringResources.GetCachedString(1276644135)

            ' Two fields are fitted to 20 left-aligned characters by ImpEsp. The third field and
            ' its label appear only when that field is non-empty.
            reportText &= StringResources.GetCachedString(1275670830) & ImpEsp(records.Value(StringResources.GetCachedString(1276679521)), 20, IEsp.Esquerda, 2) & Space(10) & StringResources.GetCachedString(1275670785) & ImpEsp(records.Value(StringResources.GetCachedString(1276679533)), 20, IEsp.Esquerda, 2) & Space(10) & If(records.Value(StringResources.GetCachedString(1276682164)) = "", "", StringResources.GetCachedString(1276682114) & records.Value(StringResources.GetCachedString(1276682164))) & StringResources.GetCachedString(1276644135)

            ' The block uses the first column set when the tested column is blank and the second
            ' set otherwise. Both sets build the same layout: MontaEndereco, fields masked to 20
            ' and 15 characters, Formata_CEP, and a final raw field.
            If Trim(CStr(records.Value(StringResources.GetCachedString(1275670800)))) = "" Then
                reportText &= StringResources.GetCachedString(1275670882) & MontaEndereco(records.Value(StringResources.GetCachedString(1276647885)), records.Value(StringResources.GetCachedString(1276647699)), records.Value(StringResources.GetCachedString(1276648922)), StringResources.GetCachedString(1276647805)) & StringResources.GetCachedString(1275670901) & FormatEx(records.Value(StringResources.GetCachedString(1276647716)), New String("@"c, 20) & StringResources.GetCachedString(1276641638), False, True, False, False) & Space(10) & StringResources.GetCachedString(1276486754) & FormatEx(records.Value(StringResources.GetCachedString(1276647899)), New String("@"c, 15) & StringResources.GetCachedString(1276641638), False, True, False, False) & Space(15) & StringResources.GetCachedString(1276486678) & Formata_CEP(records.Value(StringResources.GetCachedString(1276647729)), False) & Space(10) & StringResources.GetCachedString(1275670866) & records.Value(StringResources.GetCachedString(1276647743)) & StringResources.GetCachedString(1276644135)
            Else
                reportText &= StringResources.GetCachedString(1275670882) & MontaEndereco(records.Value(StringResources.GetCachedString(1275670800)), records.Value(StringResources.GetCachedString(1275670877)), records.Value(StringResources.GetCachedString(1275674290)), StringResources.GetCachedString(1276647805)) & StringResources.GetCachedString(1275670901) & FormatEx(records.Value(StringResources.GetCachedString(1275674244)), New String("@"c, 20) & StringResources.GetCachedString(1276641638), False, True, False, False) & Space(10) & StringResources.GetCachedString(1276486754) & FormatEx(records.Value(StringResources.GetCachedString(1275674261)), New String("@"c, 15) & StringResources.GetCachedString(1276641638), False, True, False, False) & Space(15) & StringResources.GetCachedString(1276486678) & Formata_CEP(records.Value(StringResources.GetCachedString(1275674346)), False) & Space(10) & StringResources.GetCachedString(1275670866) & records.Value(StringResources.GetCachedString(1275674356)) & StringResources.GetCachedString(1276644135)
            End If

            ' A type value of 1 formats the document with Formata_CPF followed by 20 spaces; any
            ' other value uses Formata_CNPJ with 16 spaces. A formatted CNPJ is four characters
            ' longer than a CPF, so the next label lands in the same column.
            If Val(records.Value(StringResources.GetCachedString(1276682126))) = 1 Then
                reportText &= StringResources.GetCachedString(1275674305) & Formata_CPF(records.Value(StringResources.GetCachedString(1276679439))) & Space(20) & StringResources.GetCachedString(1275674328) & records.Value(StringResources.GetCachedString(1276679450)) & StringResources.GetCachedString(1276644135)
            Else
                reportText &= StringResources.GetCachedString(1275674151) & Formata_CNPJ(records.Value(StringResources.GetCachedString(1276679439))) & Space(16) & StringResources.GetCachedString(1275674174) & records.Value(StringResources.GetCachedString(1276679450)) & StringResources.GetCachedString(1276644135)
            End If

            ' This line is written only under the feature flag. Its numeric field shows, wrapped,
            ' only when non-zero.
            If AppSession.Session.FeatureFlags.IsEnabled(False, False) Then
                reportText &= StringResources.GetCachedString(1275674117) & If(Val(records.Value(StringResources.GetCachedString(1276682506))) = 0, "", StringResources.GetCachedString(1276645193) & CStr(Val(records.Value(StringResources.GetCachedString(1276682506)))) & StringResources.GetCachedString(1276644587)) & records.Value(StringResources.GetCachedString(1276838833)) & StringResources.GetCachedString(1276644135)
            End If

            reportText = reportText & New String("."c, 134) & StringResources.GetCachedString(1276644135)
            ' Each record counts as seven lines whether or not the flagged line was written, so
            ' page capacity does not depend on the flag.
            lineCount += 7

            ' Passing -1 advances the popup by one step per record.
            AppSession.ProgressPopup.Update(-1, "", False)
            records.MoveNext()
        Loop

        ' The HTML pages collected in the builder are wrapped once by GeraHtmlPaginadoTabela and
        ' added as a single preview page. Its header is built with page -1 instead of a page
        ' number.
        If _printMode = ModosImpressao.Html Then
            My.Forms.PrintPreviewForm.AddPage(GeraHtmlPaginadoTabela(StringResources.GetCachedString(1275670953), pageTitle, "", html.ToString(), ReportHelper.BuildReportHeader(StringResources.GetCachedString(1275670953), "", True, -1, True, True, True, False, False, Nothing), 1, True, False, "", 8, "", "", StringResources.GetCachedString(1276679601), StringResources.GetCachedString(1276679558), ""), "", True, False)
        End If

        html = Nothing
        AppSession.ProgressPopup.Hide(True)
        records = Nothing
        ' Leaving here keeps the success path from falling into the error handler.
        Exit Sub

' Sets _queryFailed so callers can see the run failed, shows the error, and hides the popup that
' may have been opened.
Erros:
        Dim pErr As Exception = Err.GetException()
        _queryFailed = True
        ExibeErros(pErr, "")
        AppSession.ProgressPopup.Hide(True)
        records = Nothing
    End Sub

    ''' <summary>
    ''' The city text is copied into RecordEditForm19's code box only when ShowOrActivateForm
    ''' returns True.
    ''' </summary>
    Public Sub HandleLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm19, False, False, True, True, StringResources.GetCachedString(1276645988), DialogMode.Normal, DialogResult.None) Then
            My.Forms.RecordEditForm19.CodeTextBox.Text = GetCityText().Text
        End If
    End Sub

    ''' <summary>
    ''' Reads one field from a table, keyed by the numeric value of the code box, into the search
    ''' label. Non-numeric text is looked up as 0.
    ''' </summary>
    Private Sub RefreshTitleText(ByVal sender As Object, ByVal e As System.EventArgs)
        GetSearchText().Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276685218), StringResources.GetCachedString(1276644309) & CStr(Val(GetCodeText().Text)), False)
    End Sub

    ''' <summary>
    ''' Same lookup pattern, keyed by the city box, with the result written to the phone text.
    ''' </summary>
    Private Sub RefreshDescriptionText(ByVal sender As Object, ByVal e As System.EventArgs)
        GetPhoneText().Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276682506), StringResources.GetCachedString(1276644309) & CStr(Val(GetCityText().Text)), False)
    End Sub

    ''' <summary>
    ''' Errors are skipped under Resume Next, and GoTo 0 restores normal handling at the end. A
    ''' negative row opens the editor without filling it. Period values 0 to 5 fill its code box
    ''' from column 0 of the grid's current Row, not the row argument. Other period values only open
    ''' the editor.
    ''' </summary>
    Private Sub ShowSelectionDialog(ByVal row As Integer, ByVal col As Integer)
        On Error Resume Next

        If row < 0 Then
            FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.Normal, DialogResult.None)
        Else
            Select Case Val(GetPeriodCombo().Text)
                Case 0, 1, 2, 3, 4, 5
                    If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.Normal, DialogResult.None) Then
                        My.Forms.RecordEditorForm5.CodeTextBox.Text = CStr(Val(GetResultGrid().TextMatrix(GetResultGrid().Row, 0)))
                    End If
                Case Else
                    FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.Normal, DialogResult.None)
            End Select
        End If

        On Error GoTo 0
    End Sub

#End Region

End Class
