Imports NORRARA

Partial Public NotInheritable Class ReportBuilder2
    Public Sub PrintDocuments(documentIds As String, _
                              optionName As String, _
                              schedule As Boolean, _
                              silent As Boolean)

        Dim html As String
        Dim entriesRs As NORRARA.Dados.Recordset
        Dim entry As ReportEntry
        Dim itemsRs As NORRARA.Dados.Recordset
        Dim footerText As String
        Dim entries As List(Of ReportEntry)
        Dim index As Integer
        Dim current As ReportEntry
        Dim senderName As String
        Dim scheduleText As String
        Dim isFirst As Boolean
        Dim optionCount As Integer
        Dim text As String
        Dim selection As Array = New Object(-1) {}
        Dim options As String() = New List(Of String) From {StringResources.GetCachedString(1276894068)}.ToArray()
        Dim selectedOption As String = optionName
        Dim selectedIndex As Integer = Nothing
        '
        If ReportHelper.ShowPrintOptions(options, selection, selectedOption, selectedIndex, optionCount, String.Empty, True) <> -1 Then
            With New ReportBuilder2
                '
                If schedule = False Then
                    ReportHelper.ShowPrintPreview(NORRARA.Visual.ModosImpressao.miTexto)
                End If
                '
                senderName = AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276893357))
                '
                If senderName = String.Empty Then
                    senderName = StringResources.GetCachedString(1276893368)
                End If
                '
                footerText = AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276893327))
                '
                If footerText = String.Empty Then
                    footerText = StringResources.GetCachedString(1276893339)
                Else
                    footerText = StringResources.GetCachedString(1276893420) & footerText
                End If
                '
                entries = New List(Of ReportEntry)
                entriesRs = Nothing
                text = String.Empty
                '
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276893432) & documentIds & StringResources.GetCachedString(1276893620), entriesRs, text) > 0 Then
                    While Not entriesRs.EOF
                        '
                        entry = New ReportEntry
                        '
                        entry.Id = entriesRs.ValueInteger(StringResources.GetCachedString(1276893498))
                        '
                        entry.DisplayName = entriesRs.ValueStr(StringResources.GetCachedString(1276893357))
                        '
                        If entry.DisplayName = String.Empty Then entry.DisplayName = entriesRs.ValueStr(StringResources.GetCachedString(1276893445))
                        '
                        entry.Name = entriesRs.ValueStr(StringResources.GetCachedString(1276649654))
                        '
                        entry.IsIndividual = entriesRs.ValueInteger(StringResources.GetCachedString(1276893463)) = 1
                        '
                        entry.Document = entriesRs.ValueStr(StringResources.GetCachedString(1276893536))
                        '
                        ' ****************************************************************
                        ' *** ITENS DA NOTA ***
                        ' ****************************************************************
                        itemsRs = Nothing
                        html = String.Empty
                        text = String.Empty
                        '
                        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276893551) & documentIds & _
                                            StringResources.GetCachedString(1276896928) & entry.Id & _
                                            StringResources.GetCachedString(1276896954), itemsRs, text) > 0 Then
                            html = html & _
                                 ReportHelper.BuildAddressBlock(StringResources.GetCachedString(1276896997), True, True, True, True, False, _
                                     (schedule = False), False, String.Empty)
                            html = html & _
                                 StringResources.GetCachedString(1276896963)
                            html = html & _
                                 StringResources.GetCachedString(1276896988)
                            html = html & _
                                 StringResources.GetCachedString(1276896879) & entry.Id & _
                                 StringResources.GetCachedString(1276645201) & entry.Name & _
                                 StringResources.GetCachedString(1276679749)
                            html = html & _
                                 If(entry.IsIndividual, _
                                    StringResources.GetCachedString(1276837341), _
                                    StringResources.GetCachedString(1276896832)) & _
                                 StringResources.GetCachedString(1276685624) & _
                                 If(entry.IsIndividual, _
                                    Formatacao.Formata_CPF(entry.Document), _
                                    Formatacao.Formata_CNPJ(entry.Document)) & _
                                 StringResources.GetCachedString(1276679749)
                            html = html & _
                                 StringResources.GetCachedString(1276896847) & _
                                 Formatacao.Formata_Data(Today, Formatacao.FormatoDatas.fdDDMMAAAA) & _
                                 StringResources.GetCachedString(1276896861)
                            '
                            html = html & _
                                 StringResources.GetCachedString(1276897125)
                            html = html & _
                                 StringResources.GetCachedString(1276896482)
                            html = html & _
                                 StringResources.GetCachedString(1276896500)
                            html = html & _
                                 StringResources.GetCachedString(1276896457)
                            html = html & _
                                 StringResources.GetCachedString(1276896295)
                            '
                            html = html & _
                                 StringResources.GetCachedString(1276680144)
                            '
                            While Not itemsRs.EOF
                                html = html & _
                                     StringResources.GetCachedString(1276680178)
                                '
                                html = html & _
                                     StringResources.GetCachedString(1276885811) & _
                                     Replace(CStr(Numeros.Formata_Numero(itemsRs.Value(StringResources.GetCachedString(1276647699)))), _
                                             StringResources.GetCachedString(1276641373), _
                                             StringResources.GetCachedString(1276641573) _
                                             ) & _
                                     StringResources.GetCachedString(1276679197)
                                html = html & _
                                     StringResources.GetCachedString(1276885811) & _
                                     Trim(UCase(itemsRs.ValueStr(StringResources.GetCachedString(1276846295)))) & _
                                     StringResources.GetCachedString(1276679197)
                                html = html & _
                                     StringResources.GetCachedString(1276885811) & _
                                     Formatacao.Formata_Data(itemsRs.Value(StringResources.GetCachedString(1276896312)), _
                                                             Formatacao.FormatoDatas.fdDDMMAAAA) & _
                                     StringResources.GetCachedString(1276679197)
                                html = html & _
                                     StringResources.GetCachedString(1276885811) & _
                                     Formatacao.FormatEx(itemsRs.Value(StringResources.GetCachedString(1276896272)), _
                                              StringResources.GetCachedString(1276676894), False, True) & _
                                     StringResources.GetCachedString(1276679197)
                                '
                                html = html & _
                                     StringResources.GetCachedString(1276680144)
                                '
                                itemsRs.MoveNext()
                            End While
                            '
                            html = html & _
                                 StringResources.GetCachedString(1276681624)
                            '
                            html = html & _
                                 StringResources.GetCachedString(1276896357)
                            html = html & _
                                 footerText
                            html = html & _
                                 StringResources.GetCachedString(1276874942)
                            html = html & _
                                 senderName
                            html = html & _
                                 StringResources.GetCachedString(1276896757)
                            '
                            html = html & _
                                 StringResources.GetCachedString(1276896705)
                        End If
                        itemsRs = Nothing
                        '
                        entry.Html = html
                        '
                        entries.Add(entry)
                        '
                        entriesRs.MoveNext()
                    End While
                End If
                '
                entriesRs = Nothing
                '
                ' Gravar agendamento.
                '
                scheduleText = StringResources.GetCachedString(1276895918)
                '
                If schedule = False Then scheduleText = String.Empty
                '
                isFirst = True
                '
                For index = 0 To entries.Count - 1
                    '
                    current = entries(index)
                    '
                    If schedule = False Then
                        '
                        With AppHost.AppSession.PrintPreviewForm()
                            '
                            text = _
                             If(isFirst = True, _
                                XHtml.GeraHtmlHead(String.Empty, _
                                                   String.Empty, _
                                                   8, _
                                                   0, _
                                                   String.Empty, _
                                                   StringResources.GetCachedString(1276679601), _
                                                   StringResources.GetCachedString(1276679558)), _
                                String.Empty) & _
                             current.Html & _
                             If(entries.Count > 1 AndAlso _
                                index < (entries.Count - 1), _
                                StringResources.GetCachedString(1276877886), _
                                String.Empty)
                            '
                            .AddPage(text, String.Empty, True, False)
                            '
                        End With
                        '
                    End If
                    '
                    If schedule = True AndAlso _
                       current.Html.Length > 0 Then
                        '
                        PrintReport(current.Id, _
                            XHtml.GeraHtmlHead(String.Empty, _
                                               String.Empty, _
                                               8, _
                                               0, _
                                               String.Empty, _
                                               StringResources.GetCachedString(1276679601), _
                                               StringResources.GetCachedString(1276679558)) & _
                                        current.Html, _
                            scheduleText, silent)
                        '
                    End If
                    '
                    current = Nothing
                    isFirst = False
                Next
                '
                If schedule = True Then
                    AppHost.AppSession.ClosePreview(Nothing)
                    Geral.MsgBox(StringResources.GetCachedString(1276895890), MsgBoxStyle.Information)
                Else
                    ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.miTexto, _
                        True, False, False, String.Empty, False)
                End If
                '
            End With
        End If
        '
    End Sub
    Public Function BuildDocumentHtml(documentId As String) As String
        Try
            Dim documentRs As NORRARA.Dados.Recordset = Nothing
            Dim database As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
            Dim sql As String = StringResources.GetCachedString(1276895959) & _
                               documentId & _
                               StringResources.GetCachedString(1276645316)
            Dim html As String
            Dim itemsRs As NORRARA.Dados.Recordset
            Dim errorText As String = String.Empty
            '
            If database.TBExecutaSql(sql, documentRs, errorText) <= 0 Then
                Return String.Empty
            End If
            '
            html = String.Empty
            html = html & _
                    StringResources.GetCachedString(1276883438) & _
                    documentId & _
                    StringResources.GetCachedString(1276883233) & _
                    documentRs.Value(StringResources.GetCachedString(1276650351)) & _
                    StringResources.GetCachedString(1276679588)
            html = html & _
                    StringResources.GetCachedString(1276896133) & _
                        If(documentRs.Value(StringResources.GetCachedString(1276896153)) <= #1/1/1753#, _
                           StringResources.GetCachedString(1276896239), _
                           Formatacao.Formata_Data(documentRs.Value(StringResources.GetCachedString(1276896153)), _
                                                   Formatacao.FormatoDatas.fdDDMMAAAA))
            html = html & _
                    StringResources.GetCachedString(1276641789) & _
                        If(documentRs.Value(StringResources.GetCachedString(1276896252)) <= #1/1/1753#, _
                           StringResources.GetCachedString(1276896038), _
                           StringResources.GetCachedString(1276896204) & _
                           Formatacao.Formata_Data(documentRs.Value(StringResources.GetCachedString(1276896252)), _
                                                   Formatacao.FormatoDatas.fdDDMMAAAA)) & _
                    StringResources.GetCachedString(1276679749)
            html = html & _
                    StringResources.GetCachedString(1276896060) & _
                    ReportHelper.FormatQuantityCell(documentRs.ValueDouble(StringResources.GetCachedString(1276896020), 9), _
                        String.Empty, True) & _
                    StringResources.GetCachedString(1276679749)
            html = html & _
                    StringResources.GetCachedString(1276883297) & _
                    StatusCatalog.StatusLabel(CType(documentRs.ValueInteger(StringResources.GetCachedString(1276843665)), _
                                           StatusCode)) & _
                    StringResources.GetCachedString(1276679749)
            '
            Select Case Val(documentRs.Value(StringResources.GetCachedString(1276650324)))
                Case 0 : html = html & _
                             StringResources.GetCachedString(1276843548)
                Case 1 : html = html & _
                             StringResources.GetCachedString(1276843646)
                Case 2 : html = html & _
                             StringResources.GetCachedString(1276883315)
            End Select
            '
            html = html & StringResources.GetCachedString(1276886702) & _
              documentRs.Value(StringResources.GetCachedString(1276843879)) & _
              StringResources.GetCachedString(1276679749)
            '
            If documentRs.ValueDouble(StringResources.GetCachedString(1276842868), 9) > 0 Then
                html = html & _
                  StringResources.GetCachedString(1276842781) & _
                  ReportHelper.FormatUnitCell(documentRs.ValueDouble(StringResources.GetCachedString(1276842868), 9), _
                      String.Empty, False) & _
                  StringResources.GetCachedString(1276886684)
            End If
            '
            itemsRs = Nothing
            errorText = String.Empty
            '
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276896101) & 1 & _
                               StringResources.GetCachedString(1276895407) & 2 & _
                               StringResources.GetCachedString(1276895375) & documentId & _
                               StringResources.GetCachedString(1276895671), itemsRs, errorText) > 0 Then
                Dim headers As String() = {StringResources.GetCachedString(1276895646), _
                                       StringResources.GetCachedString(1276819533), _
                                       StringResources.GetCachedString(1276644508), _
                                       StringResources.GetCachedString(1276651479), _
                                       StringResources.GetCachedString(1276821868)}
                Dim alignments As String() = {StringResources.GetCachedString(1276849789), _
                                       StringResources.GetCachedString(1276895723), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849760)}
                Dim masks As String() = {New String("@", 10) & StringResources.GetCachedString(1276641638), _
                                         New String("@", 40) & StringResources.GetCachedString(1276641638), _
                                         New String("@", 20) & StringResources.GetCachedString(1276641638), ReportHelper.BuildPaddedQuantityText(False, True), _
                                         New String("@", 10) & StringResources.GetCachedString(1276641638)}
                '
                html = html & _
                    StringResources.GetCachedString(1276846428)
                html = html & _
                    StringResources.GetCachedString(1276853226) & _
                    CStr(UBound(masks) + 1) & _
                    StringResources.GetCachedString(1276853030)
                html = html & _
                    StringResources.GetCachedString(1276895729)
                html = html & ReportHelper.BuildRowsText _
                             (headers, _
                              masks, _
                              Nothing, True, True, True, 8, alignments, False, True)
                '
                While Not itemsRs.EOF
                    '
                    html = html & ReportHelper.BuildRowsText _
                                 (headers, _
                                  masks, _
                                  New String() {itemsRs.ValueStr(StringResources.GetCachedString(1276895530)), _
                                                itemsRs.ValueStr(StringResources.GetCachedString(1276650195)), _
                                                itemsRs.ValueStr(StringResources.GetCachedString(1276895543)), _
                                                CStr(itemsRs.ValueDouble(StringResources.GetCachedString(1276895490), 9)), _
                                                StringResources.GetCachedString(1276895502) & _
                                                itemsRs.ValueStr(StringResources.GetCachedString(1276895513)) & _
                                                StringResources.GetCachedString(1276895602) & _
                                                itemsRs.ValueStr(StringResources.GetCachedString(1276895552))}, _
                                  False, True, True, 8, Nothing, False, True)
                    '
                    itemsRs.MoveNext()
                    '
                End While
                '
                html = html & _
                     StringResources.GetCachedString(1276681624)
            End If
            '
            itemsRs = Nothing
            '
            Dim header As ReportHelper.ReportHeader = Nothing
            '
            Return XHtml.GeraHtmlPaginadoTabela(StringResources.GetCachedString(1276895572), String.Empty, String.Empty, _
                                                html, _
                                                ReportHelper.BuildReportHeader(StringResources.GetCachedString(1276895572), _
                                                                 String.Empty, True, -1, True, True, True, False, False, header), 1, _
                                                True, False, String.Empty, 8, String.Empty, String.Empty, _
                                                StringResources.GetCachedString(1276679601), StringResources.GetCachedString(1276679558), String.Empty)
        Catch excecao As Exception
            Geral.ExibeErros(excecao)
            '
            Return String.Empty
        End Try
    End Function

    Private Structure ReportEntry
        '
        Dim Id As Integer
        '
        Dim Name As String
        Dim Document As String
        Dim IsIndividual As Boolean
        Dim DisplayName As String
        Dim Html As String
        '
    End Structure

End Class
