''' <summary>
''' Turns the selected payment entries of an InvoiceData into three text buffers (a fixed-width
''' record line per exported item, a log, and a report), then writes them to files in a temp folder
''' and zips those files onto the desktop. Generate writes header text to log and report, loops over
''' the payment items calling AppendRecord (which appends to all three buffers), appends totals,
''' then writes and zips. The constructor sets the paths and creates the buffers, and one Generate
''' call fills them. The getters expose the paths of the files Generate writes.
''' </summary>
Public NotInheritable Class FiscalReportExporter2

    ''' <summary>
    ''' The four paths are set once in the constructor and serve both as write targets and as the
    ''' entries of the zip.
    ''' </summary>
    Private recordsPath As String
    Private logPath As String
    Private reportPath As String
    Private summaryPath As String

    ''' <summary>
    ''' Holds one fixed-width line per exported item; Generate writes no files if it is still empty
    ''' after the loop.
    ''' </summary>
    Private records As System.Text.StringBuilder
    ''' <summary>
    ''' Receives the run header and one line for each item that AppendRecord flags.
    ''' </summary>
    Private log As System.Text.StringBuilder
    ''' <summary>
    ''' Receives the header, one row per item and the totals; Generate writes it to both reportPath
    ''' and summaryPath.
    ''' </summary>
    Private report As System.Text.StringBuilder


    Public Sub New()
        ' Each path joins the same temp subfolder with its own file name, so all four files sit
        ' together for zipping.
        recordsPath = NORRARA.Arquivos.RetornaPastaTemp(StringResources.Lookup(1276642015)) + StringResources.Lookup(1275714736)
        logPath = NORRARA.Arquivos.RetornaPastaTemp(StringResources.Lookup(1276642015)) + StringResources.Lookup(1275714699)
        reportPath = NORRARA.Arquivos.RetornaPastaTemp(StringResources.Lookup(1276642015)) + StringResources.Lookup(1275714709)
        summaryPath = NORRARA.Arquivos.RetornaPastaTemp(StringResources.Lookup(1276642015)) + StringResources.Lookup(1275714798)

        records = New System.Text.StringBuilder

        log = New System.Text.StringBuilder

        report = New System.Text.StringBuilder
    End Sub


    Public Function GetRecordsPath() As String
        Return recordsPath
    End Function

    Public Function GetLogPath() As String
        Return logPath
    End Function

    Public Function GetReportPath() As String
        Return reportPath
    End Function

    Public Function GetSummaryPath() As String
        Return summaryPath
    End Function

    ''' <summary>
    ''' Builds one record line for a payment entry and appends it to records, adds a log line only
    ''' when the entry is flagged, and always appends a row to report.
    ''' </summary>
    Private Sub AppendRecord(ByVal itemNumber As Integer, ByVal cnpj As String, ByVal issueDate As Date, ByVal grossValue As Double, ByVal discount As Double, ByVal surcharge As Double, _
                    ByVal otherValue As Double, ByVal isCompany As Boolean, ByVal customerDocument As String, ByVal companyDocument As String, ByVal state As String, ByVal cfop As String, _
                    ByVal firstTaxCode As String, ByVal firstTaxRate As Double, ByVal firstTaxBase As Double, ByVal firstTaxAmount As Double, ByVal secondTaxCode As String, ByVal secondTaxRate As Double, _
                    ByVal secondTaxBase As Double, ByVal secondTaxAmount As Double, ByVal additionalInfo As String)

        ' The append order below is the record layout; reordering a field or changing a width
        ' shifts every column after it.
        Dim wCFact As New System.Text.StringBuilder

        wCFact.Append(NORRARA.Formatacao.Formata_CNPJ(cnpj))

        wCFact.Append(FieldFormatter.FormatDateCompact(issueDate))

        ' The four amounts are formatted with the same arguments, so they take identical column
        ' formats.
        wCFact.Append(FieldFormatter.FormatNumberField(grossValue, 10, 2, True))
        wCFact.Append(FieldFormatter.FormatNumberField(discount, 10, 2, True))
        wCFact.Append(FieldFormatter.FormatNumberField(surcharge, 10, 2, True))
        wCFact.Append(FieldFormatter.FormatNumberField(otherValue, 10, 2, True))

        ' A marker chosen by isCompany comes before the document column.
        wCFact.Append(If(isCompany, StringResources.Lookup(1276649934), StringResources.Lookup(1276651315)))

        ' Company rows use companyDocument; otherwise customerDocument longer than 11 characters
        ' goes through Formata_CNPJ, and 11 or fewer through Formata_CPF padded to 18 with ImpEsp.
        ' Len returns 0 for Nothing, so a missing document takes the CPF branch.
        If isCompany Then
            wCFact.Append(NORRARA.Formatacao.Formata_CNPJ(companyDocument))
        Else
            If Len(customerDocument) > 11 Then
                wCFact.Append(NORRARA.Formatacao.Formata_CNPJ(customerDocument))
            Else
                wCFact.Append(NORRARA.Formatacao.ImpEsp(NORRARA.Formatacao.Formata_CPF(customerDocument), 18))
            End If
        End If

        ' The state is fitted to two characters and upper-cased; cfop is zero-padded to 4 and the
        ' tax code to 2.
        wCFact.Append(NORRARA.Formatacao.ImpEsp(state, 2).ToUpper)
        wCFact.Append(NORRARA.Formatacao.ImpZeros(cfop, 4))
        wCFact.Append(NORRARA.Formatacao.ImpZeros(firstTaxCode, 2))

        ' The rate uses different width arguments (3, 4) from the base (10, 3) and the amount (10,
        ' 4); the second tax repeats this pattern.
        wCFact.Append(FieldFormatter.FormatNumberField(firstTaxRate, 3, 4, True))
        wCFact.Append(FieldFormatter.FormatNumberField(firstTaxBase, 10, 3, True))
        wCFact.Append(FieldFormatter.FormatNumberField(firstTaxAmount, 10, 4, True))

        wCFact.Append(NORRARA.Formatacao.ImpZeros(secondTaxCode, 2))

        wCFact.Append(FieldFormatter.FormatNumberField(secondTaxRate, 3, 4, True))
        wCFact.Append(FieldFormatter.FormatNumberField(secondTaxBase, 10, 3, True))
        wCFact.Append(FieldFormatter.FormatNumberField(secondTaxAmount, 10, 4, True))

        ' Reserves 23 blank characters (5 + 18) ahead of the item number.
        wCFact.Append(Space(5 + 18))

        ' The zero-padded item number closes the line; Generate passes a running count that starts
        ' at 1.
        wCFact.Append(NORRARA.Formatacao.ImpZeros(itemNumber, 6))

        If wCFact.ToString.Length > 0 Then records.AppendLine(wCFact.ToString)
        wCFact = Nothing

        ' Collects the flag text that decides whether this item gets a log line.
        Dim p_ctx As String = String.Empty

        ' Val returns 0 for empty or non-numeric text as well as for zeros, so "", "ABC" and
        ' "0000" all flag the item, while "5102" does not.
        If Val(cfop) = 0 Then
            p_ctx &= StringResources.Lookup(1275714754)
        End If

        If p_ctx.Length > 0 Then

            ' The log line is the item number and the flag text plus additionalInfo, with the same
            ' lookup used as the opening and as the separator.
            Dim wCXml As New System.Text.StringBuilder(StringResources.Lookup(1276679867))

            wCXml.Append(NORRARA.Formatacao.ImpZeros(itemNumber, 6))
            wCXml.Append(StringResources.Lookup(1276679867) + If(p_ctx.Length > 0, StringResources.Lookup(1277108530), StringResources.Lookup(1276841846)) + StringResources.Lookup(1276679867))
            wCXml.Append(p_ctx + additionalInfo)

            log.AppendLine(wCXml.ToString)

            wCXml = Nothing

        End If

        ' Each report row uses the same opening and closing lookups that Generate places around
        ' its header and total blocks, and each cell is a prefix, a value and a shared suffix.
        Dim wCDbg As New System.Text.StringBuilder(StringResources.Lookup(1276680178))
        ' The report shows values in display form (CDataBrasil, Formata_Numeros) instead of the
        ' fixed widths used in the record line.
        wCDbg.Append(StringResources.Lookup(1276422436) + NORRARA.Formatacao.CDataBrasil(issueDate) + StringResources.Lookup(1276679197))
        wCDbg.Append(StringResources.Lookup(1276422594) + NORRARA.Formatacao.Formata_Numeros(grossValue, 2, True) + StringResources.Lookup(1276679197))
        wCDbg.Append(StringResources.Lookup(1276422594) + NORRARA.Formatacao.Formata_Numeros(discount, 2, True) + StringResources.Lookup(1276679197))
        wCDbg.Append(StringResources.Lookup(1276422594) + NORRARA.Formatacao.Formata_Numeros(surcharge, 2, True) + StringResources.Lookup(1276679197))
        wCDbg.Append(StringResources.Lookup(1276422594) + NORRARA.Formatacao.Formata_Numeros(otherValue, 2, True) + StringResources.Lookup(1276679197))
        wCDbg.Append(StringResources.Lookup(1276885811) + If(isCompany, StringResources.Lookup(1275714586), StringResources.Lookup(1276888350)) + StringResources.Lookup(1276679197))

        ' Uses the same document choice as the record line, without the 18-character padding.
        If isCompany Then
            wCDbg.Append(StringResources.Lookup(1276885811) + NORRARA.Formatacao.Formata_CNPJ(companyDocument) + StringResources.Lookup(1276679197))
        Else
            If Len(customerDocument) > 11 Then
                wCDbg.Append(StringResources.Lookup(1276885811) + NORRARA.Formatacao.Formata_CNPJ(customerDocument) + StringResources.Lookup(1276679197))
            Else
                wCDbg.Append(StringResources.Lookup(1276885811) + NORRARA.Formatacao.Formata_CPF(customerDocument) + StringResources.Lookup(1276679197))
            End If
        End If

        ' additionalInfo always appears in the report, but in the log only for flagged items.
        wCDbg.Append(StringResources.Lookup(1276885811) + additionalInfo + StringResources.Lookup(1276679197))
        wCDbg.Append(StringResources.Lookup(1276422436) + NORRARA.Formatacao.ImpEsp(state, 2).ToUpper + StringResources.Lookup(1276679197))
        wCDbg.Append(StringResources.Lookup(1276422436) + NORRARA.Formatacao.ImpZeros(cfop, 4) + StringResources.Lookup(1276679197))
        wCDbg.Append(StringResources.Lookup(1276422436) + NORRARA.Formatacao.ImpZeros(itemNumber, 6) + StringResources.Lookup(1276679197))
        wCDbg.Append(StringResources.Lookup(1276680144))

        report.AppendLine(wCDbg.ToString)

    End Sub

    ''' <summary>
    ''' Returns True only when records is non-empty, all four file writes succeed and the zip
    ''' succeeds. On failure, message holds whatever the failing call left there; on success, it
    ''' holds text naming the zip. filePrefix starts the zip file name.
    ''' </summary>
    Public Function Generate(ByRef data As InvoiceBuilder.InvoiceData, ByRef message As String, ByVal filePrefix As String) As Boolean

        log.AppendLine()
        log.AppendLine(StringResources.Lookup(1275714663))
        log.AppendLine(StringResources.Lookup(1275714998))
        log.AppendLine(StringResources.Lookup(1275715063))
        log.AppendLine(StringResources.Lookup(1275714229))
        log.AppendLine(StringResources.Lookup(1275714158))

        ' The log header carries the company name, the current time and the period bounds.
        log.AppendLine(StringResources.Lookup(1275714315) + data.Header.CompanyName + StringResources.Lookup(1276644595) + Now.ToString)
        log.AppendLine(StringResources.Lookup(1275714326) + NORRARA.Formatacao.CDataBrasil(data.PeriodStart) + StringResources.Lookup(1277059770) + NORRARA.Formatacao.CDataBrasil(data.PeriodEnd))

        log.AppendLine(StringResources.Lookup(1275714998))
        log.AppendLine(StringResources.Lookup(1275714414))
        log.AppendLine(StringResources.Lookup(1275714998))
        log.AppendLine()

        ' The report header is fixed text with the company name, current time and period inserted
        ' in two places.
        report.Append(StringResources.Lookup(1275714398))
        report.Append(StringResources.Lookup(1275713758))
        report.Append(StringResources.Lookup(1275713561))
        report.Append(StringResources.Lookup(1275713642) + data.Header.CompanyName + StringResources.Lookup(1276644595) + Now.ToString + StringResources.Lookup(1275713969))
        report.Append(StringResources.Lookup(1275713920))
        report.Append(StringResources.Lookup(1275714006))
        report.Append(StringResources.Lookup(1276865113))
        report.Append(StringResources.Lookup(1275713811))
        report.Append(StringResources.Lookup(1275713870))
        report.Append(StringResources.Lookup(1275717262))
        report.Append(StringResources.Lookup(1276870597))
        report.Append(StringResources.Lookup(1275717361) + data.Header.CompanyName + StringResources.Lookup(1276644595) + Now.ToString + StringResources.Lookup(1275717122) + NORRARA.Formatacao.CDataBrasil(data.PeriodStart) + StringResources.Lookup(1277059770) + NORRARA.Formatacao.CDataBrasil(data.PeriodEnd) + StringResources.Lookup(1275717144))
        report.Append(StringResources.Lookup(1275717220))
        report.Append(StringResources.Lookup(1275717490))
        report.Append(StringResources.Lookup(1275716805))
        report.Append(StringResources.Lookup(1276680178))
        report.Append(StringResources.Lookup(1275716697))
        report.Append(StringResources.Lookup(1276896295))
        report.Append(StringResources.Lookup(1275717037))
        report.Append(StringResources.Lookup(1275717000))
        report.Append(StringResources.Lookup(1275717099))
        report.Append(StringResources.Lookup(1275717066))
        report.Append(StringResources.Lookup(1275716899))
        report.Append(StringResources.Lookup(1275716923))
        report.Append(StringResources.Lookup(1275716893))
        report.Append(StringResources.Lookup(1275716986))
        report.Append(StringResources.Lookup(1275716942))
        report.Append(StringResources.Lookup(1276680144))

        ' wProd sums gross values, wIPIV sums net values, and wNIt counts the exported items and
        ' numbers them.
        Dim wProd As Double = 0
        Dim wIPIV As Double = 0

        Dim wNIt As Integer = 0

        Dim wPrd As InvoiceBuilder.PaymentRecord

        For Each wPrd In data.PaymentGroups.Items

            ' Only selected entries that are neither cancelled nor returned are exported. Skipped
            ' entries do not advance wNIt, so selected, cancelled, selected gives item numbers 1
            ' and 2.
            If wPrd.Selected AndAlso wPrd.Entry.Kind <> EntryKind.Cancelado AndAlso wPrd.Entry.Kind <> EntryKind.Devolucao Then

                wNIt += 1

                ' Description, reference and status text are joined and trimmed; the linked part
                ' is added after the trim, and only when LinkedNumber is non-zero.
                Dim wInfAd As String = Trim(wPrd.Description + StringResources.Lookup(1276644595) + wPrd.Reference + StringResources.Lookup(1276644595) + StatusMessages.DescribeStatus(wPrd.Status)) +
                                       If(wPrd.LinkedNumber = 0, String.Empty, StringResources.Lookup(1277152209) + CStr(wPrd.LinkedNumber) + StringResources.Lookup(1276641789) + wPrd.LinkedNote)

                ' Net is gross minus discount plus surcharge, for example 100 - 10 + 5 = 95;
                ' OtherValue is not included.
                Dim wVlrLiq As Double = wPrd.Entry.GrossValue - wPrd.Entry.Discount + wPrd.Entry.Surcharge
                ' The record line receives the gross value, while net only feeds the report total.
                Dim wVlrBrt As Double = wPrd.Entry.GrossValue

                AppendRecord(wNIt, data.Header.Cnpj, wPrd.Entry.IssueDate, wVlrBrt, wPrd.Entry.Discount, wPrd.Entry.Surcharge, wPrd.Entry.OtherValue, _
                        wPrd.Entry.IsCompany, wPrd.Entry.CustomerDocument, wPrd.Entry.CompanyDocument, wPrd.Entry.State, wPrd.Entry.CFOP, wPrd.Entry.FirstTaxCode, _
                        wPrd.Entry.FirstTaxRate, wPrd.Entry.FirstTaxBase, wPrd.Entry.FirstTaxAmount, wPrd.Entry.SecondTaxCode, wPrd.Entry.SecondTaxRate, wPrd.Entry.SecondTaxBase, _
                        wPrd.Entry.SecondTaxAmount, wInfAd)

                wProd += wPrd.Entry.GrossValue
                wIPIV += wVlrLiq

            End If

        Next

        ' The totals block shows the gross sum, then the item count with the net sum.
        report.Append(StringResources.Lookup(1276680178))
        report.Append(StringResources.Lookup(1275716270))
        report.Append(StringResources.Lookup(1275716340) + NORRARA.Formatacao.Formata_Numeros(wProd, 2, True) + StringResources.Lookup(1276679197))
        report.Append(StringResources.Lookup(1275716151))
        report.Append(StringResources.Lookup(1276680144))
        report.Append(StringResources.Lookup(1276680178))
        report.Append(StringResources.Lookup(1275716209) + CStr(wNIt) + StringResources.Lookup(1275716483) + NORRARA.Formatacao.Formata_Numeros(wIPIV, 2, True) + StringResources.Lookup(1275716384))
        report.Append(StringResources.Lookup(1276680144))
        report.Append(StringResources.Lookup(1275716397))


        ' When no entry qualifies, this check fails after the report totals are built and before
        ' any file is written.
        If records.ToString.Length <= 0 Then
            message = StringResources.Lookup(1275715809)
            Return False
        End If

        ' Files are written in order and the first failure returns at once, so later files are not
        ' written and earlier ones remain.
        If Not NORRARA.Arquivos.GravarArquivoTexto(recordsPath, records.ToString, False, False, , message) Then Return False
        If Not NORRARA.Arquivos.GravarArquivoTexto(logPath, log.ToString, False, False, , message) Then Return False
        If Not NORRARA.Arquivos.GravarArquivoTexto(reportPath, report.ToString, False, False, , message) Then Return False
        If Not NORRARA.Arquivos.GravarArquivoTexto(summaryPath, report.ToString, False, False, , message) Then Return False

        log = Nothing

        report = Nothing

        ' The zip name is the desktop folder, filePrefix, fixed text and both period dates, each
        ' date passing through Replace to swap one character for another.
        Dim wArq As String = NORRARA.Arquivos.RetornaPastaDesktop + filePrefix + StringResources.Lookup(1275715631) + Replace(NORRARA.Formatacao.CDataBrasil(data.PeriodStart), StringResources.Lookup(1276685616), StringResources.Lookup(1276641573)) + StringResources.Lookup(1277059770) + Replace(NORRARA.Formatacao.CDataBrasil(data.PeriodEnd), StringResources.Lookup(1276685616), StringResources.Lookup(1276641573)) + StringResources.Lookup(1276393412)

        ' On success, message is overwritten with text naming the zip file; on failure,
        ' ZipArquivos's message is returned along with False.
        If NORRARA.ArquivosZip.ZipArquivos(wArq, New String() {recordsPath, logPath, reportPath, summaryPath}, String.Empty, False, False, String.Empty, 9, True, message, False) Then
            message = StringResources.Lookup(1275715584) + NORRARA.Arquivos.RetornaNomeArquivo(wArq, True) + StringResources.Lookup(1275715657)
            Return True
        Else
            Return False
        End If

    End Function

End Class
