''' <summary>
''' Builds a fixed-width text export of fiscal data for a date range and writes it line by line to a
''' file on the desktop through a LogFileWriter. WriteFiscalReport writes two header records, then
''' walks the invoice lines in up to two passes (the item set, plus the product set when lConsC is
''' set) to produce the 50, 54, 55 and 60S detail records. It then writes one stock-balance line and
''' one product line per item reference. Each section bumps its own counter, and those counters feed
''' the closing TT totals line, so the sections must run in this order and every WriteLine must be
''' counted. The run is refused after writing when any CFOP starts with 7.
''' </summary>
Public NotInheritable Class FiscalReportExporter
    ''' <summary>
    ''' Returns True only when the file was opened and the closing totals line was written;
    ''' cResultado is ByRef and carries the outcome message back to the caller. cEstado is passed by
    ''' value, so the normalisation below does not reach the caller.
    ''' </summary>
    Public Function WriteFiscalReport(ByRef oS As InvoiceBuilder.InvoiceData, ByVal cNome As String, ByVal dInicio As Date, ByVal dFim As Date, cEstado As String, ByVal lFixaICMS As Boolean, ByRef cResultado As String, ByVal lConsC As Boolean, ByVal lUnicaC As Boolean) As Boolean
        ' Normalised once so that every section can compare it with a trimmed, lower-cased series;
        ' an empty value turns the filter off and every line is exported.
        cEstado = LCase(Trim(cEstado))
        Dim cNote As String
        Dim iQue As Integer
        Dim nFinalidade As Integer
        Dim nSaldo As Double
        ' nCab counts the two header lines and is added to the grand total in the TT line,
        ' together with 1 for the TT line itself.
        Dim nCab As Integer = 0
        Dim nNotas As Integer = 0
        ' nTot1 counts 54 records and nTot2 counts 55 records; nItens counts 60S lines, nInvent
        ' balance lines and nProd product lines, all reported in the TT line.
        Dim nTot1 As Integer = 0
        Dim nTot2 As Integer = 0
        Dim nItens As Integer = 0
        Dim nInvent As Integer = 0
        Dim nProd As Integer = 0
        Dim nTotC1 As Integer = 0
        Dim nTotC2 As Integer = 0
        ' The path is the desktop folder plus cNome and both period dates formatted by
        ' FormatJapaneseDate, giving the form name_start_end.txt.
        Dim cArquivo As String = NORRARA.Arquivos.RetornaPastaDesktop() & "\" & cNome & "_" & LogFileWriter.FormatJapaneseDate(CStr(dInicio)) & "_" & LogFileWriter.FormatJapaneseDate(CStr(dFim)) & ".txt"
        Dim oSintegra As New LogFileWriter(False)
        oSintegra.SetFilePath(cArquivo)

        ' When the file cannot be opened nothing is written and the method reaches the last Else
        ' and returns False, leaving cResultado as OpenFile set it.
        If oSintegra.OpenFile(cResultado) Then
            Dim nConvenio As Integer = 3
            Dim nNatureza As Integer = 3
            ' The purpose digit is 2 when lFixaICMS is set and 1 otherwise; it is the last
            ' character of record 10, after the two fixed digits 3 and 3.
            If lFixaICMS Then
                nFinalidade = 2
            Else
                nFinalidade = 1
            End If
            ' Record 10 holds the company CNPJ zero-padded to 14, the state registration reduced
            ' to digits and space-padded to 14, the name in 35, the city in 30, the upper-cased
            ' state in 2 and the fax digits in 10. The two period dates and the three single-digit
            ' codes follow, joined by the & operator.
            cNote = "10" & NORRARA.Formatacao.ImpZeros(oS.Header.Cnpj, 14, False, True, False) & NORRARA.Formatacao.ImpEsp(NORRARA.Formatacao.So_Numeros(oS.Header.StateRegistration, False), 14, NORRARA.Formatacao.IEsp.Esquerda, 2) _
                  & NORRARA.Formatacao.ImpEsp(oS.Header.CompanyName, 35, NORRARA.Formatacao.IEsp.Esquerda, 2) _
                  & NORRARA.Formatacao.ImpEsp(oS.Header.Address.City, 30, NORRARA.Formatacao.IEsp.Esquerda, 2) _
                  & UCase(NORRARA.Formatacao.ImpEsp(oS.Header.State, 2, NORRARA.Formatacao.IEsp.Esquerda, 2)) _
                  & NORRARA.Formatacao.ImpZeros(NORRARA.Formatacao.So_Numeros(oS.Header.Fax, False), 10, False, True, False) _
                  & LogFileWriter.FormatJapaneseDate(CStr(dInicio)) & LogFileWriter.FormatJapaneseDate(CStr(dFim)) _
                  & nConvenio & nNatureza & nFinalidade
            oSintegra.WriteLine(cNote)
            nCab += 1
            ' Record 11 carries the company address; an empty or blank contact is replaced by the
            ' literal CLIENTES, so the 28-character field is never only spaces.
            cNote = "11" & NORRARA.Formatacao.ImpEsp(oS.Header.Address.Street, 34, NORRARA.Formatacao.IEsp.Esquerda, 2) _
                    & NORRARA.Formatacao.ImpZeros(NORRARA.Formatacao.So_Numeros(oS.Header.Address.Number, False), 5, False, True, False) _
                    & NORRARA.Formatacao.ImpEsp(oS.Header.Address.Complement, 22, NORRARA.Formatacao.IEsp.Esquerda, 2) _
                    & NORRARA.Formatacao.ImpEsp(oS.Header.Address.District, 15, NORRARA.Formatacao.IEsp.Esquerda, 2) _
                    & NORRARA.Formatacao.ImpZeros(NORRARA.Formatacao.So_Numeros(oS.Header.Address.ZipCode, False), 8, False, True, False) _
                      & NORRARA.Formatacao.ImpEsp(If(Trim(oS.Header.Contact) = String.Empty, "CLIENTES", oS.Header.Contact), 28, NORRARA.Formatacao.IEsp.Esquerda, 2) _
                      & NORRARA.Formatacao.ImpZeros(NORRARA.Formatacao.So_Numeros(oS.Header.Phone, False), 12, False, True, False)
            oSintegra.WriteLine(cNote)
            nCab += 1
            ' Pass 1 reads oS.ItemSet and takes party data from the seller, and pass 2 reads
            ' oS.ProductSetData and takes it from the buyer. Exit For ends the loop before pass 2
            ' when lConsC is False, so only item-set lines are exported. Records 54, 55 and 60S
            ' repeat the same two-pass shape.
            For iQue = 1 To 2
                Dim [oN]() As InvoiceBuilder.InvoiceLine
                If iQue = 1 Then
                    [oN] = oS.ItemSet.Lines
                Else
                    If Not lConsC Then Exit For
                    [oN] = oS.ProductSetData.Lines
                End If
                For Each oNF As InvoiceBuilder.InvoiceLine In [oN]
                    ' Lines whose series differs from cEstado are skipped in every detail section,
                    ' so records 50 to 60S cover the same invoice lines.
                    If LCase(Trim(oNF.Record.Identification.Series)) = cEstado OrElse cEstado = String.Empty Then
                        ' BuildCfopTotals groups the line by CFOP, and for each group
                        ' BuildLineTotal, given the same CFOP, CST and rate, returns the totals
                        ' that are printed. Record 50 passes False to both calls, as record 55
                        ' does; record 54 passes True.
                        For Each oNo As InvoiceBuilder.CfopTotal In oNF.BuildCfopTotals(False)
                            ' CFOPs 5949 and 6949 produce no 50, 54 or 55 record, but their items
                            ' still appear in 60S below.
                            If oNo.CFOP <> "5949" And oNo.CFOP <> "6949" Then
                                ' A line whose IsFiltered is set gets type 2; any other line gets
                                ' type 1.
                                Dim cTipo As String = If(oNF.IsFiltered, "2", "1")
                                Dim oCF As InvoiceBuilder.CfopTotal = oNF.BuildLineTotal(oNo.CFOP, oNo.Cst, oNo.Percent, False)
                                Dim nBase As Double = 0
                                Dim nOut As Double = 0
                                ' The CST is converted with Val, so "040" and "40" both become 40.
                                ' For a listed code the whole total goes to nOut and nBase stays
                                ' 0; otherwise the total goes to nBase only when the ICMS value is
                                ' zero or negative. Example: CST "00" with ICMS 0 and a total of
                                ' 150.00 gives nBase 150.00 and nOut 0; with ICMS 18.00 both stay
                                ' 0.
                                Dim nSitue As Double = NORRARA.Numeros.Val(oNo.Cst)
                                If nSitue = 30 OrElse nSitue = 40 OrElse nSitue = 41 OrElse nSitue = 103 OrElse nSitue = 203 OrElse nSitue = 300 OrElse nSitue = 400 Then
                                    nOut = oCF.Totals.Total
                                ElseIf oCF.Totals.Icms.Value <= 0 Then
                                    nBase = oCF.Totals.Total
                                End If
                                Dim cVol As String = If(iQue = 2, oNF.Record.Buyer.Cnpj, oNF.Record.Seller.Cnpj)
                                Dim cIns As String = If(iQue = 2, oNF.Record.Buyer.StateRegistration, oNF.Record.Seller.StateRegistration)
                                ' Only the digits of the state registration are kept; when none
                                ' remain the field becomes ISENTO, left-aligned in 14 characters.
                                cIns = If(NORRARA.Formatacao.So_Numeros(cIns, False) = String.Empty, "ISENTO", NORRARA.Formatacao.So_Numeros(cIns, False))
                                Dim cEst0 As String = If(iQue = 2, oNF.Record.Buyer.Address.State, oNF.Record.Seller.Address.State)
                                ' Record 50 ends with S for pass 2 lines and N for pass 1 lines.
                                ' Then come the total, ICMS base, ICMS value, nOut and nBase, each
                                ' as 13 digits with 2 decimals, the rate as 4 digits, and a final
                                ' flag.
                                cNote = "50" & NORRARA.Formatacao.ImpZeros(cVol, 14, False, True, False) _
                                        & NORRARA.Formatacao.ImpEsp(cIns, 14, NORRARA.Formatacao.IEsp.Esquerda, 2) _
                                        & LogFileWriter.FormatJapaneseDate(CStr(oNF.Record.Identification.IssueDate)) _
                                        & UCase(NORRARA.Formatacao.ImpEsp(cEst0, 2, NORRARA.Formatacao.IEsp.Esquerda, 2)) _
                                        & cTipo _
                                        & NORRARA.Formatacao.ImpEsp(oNF.Record.Identification.Series, 3, NORRARA.Formatacao.IEsp.Esquerda, 2) _
                                        & NORRARA.Formatacao.ImpZeros(CStr(oNF.Record.Identification.Number), 6, False, True, False) _
                                        & NORRARA.Formatacao.ImpZeros(oNo.CFOP, 4, False, True, False) _
                                        & If(iQue = 2, "S", "N") _
                                        & LogFileWriter.FormatZeroPaddedNumber(oCF.Totals.Total, 13, 2, False) _
                                        & LogFileWriter.FormatZeroPaddedNumber(oCF.Totals.Icms.Base, 13, 2, False) _
                                        & LogFileWriter.FormatZeroPaddedNumber(oCF.Totals.Icms.Value, 13, 2, False) _
                                        & LogFileWriter.FormatZeroPaddedNumber(nOut, 13, 2, False) _
                                        & LogFileWriter.FormatZeroPaddedNumber(nBase, 13, 2, False) _
                                        & LogFileWriter.FormatZeroPaddedNumber(oCF.Percent, 4, 2, False) _
                                        & If(oNF.Record.Identification.Issuer.Protocol <> FiscalTextWriter.ProtocolFlag.TP_OP_SN_SIMPLES, "N", "1")
                                oCF = Nothing
                                oSintegra.WriteLine(cNote)
                                ' nNotas supplies the 50 count in the TT line and part of its
                                ' grand total.
                                nNotas += 1
                            End If
                        Next
                    End If
                Next
            Next
            '###################################################
            ' Registro 54
            '###################################################
            For iQue = 1 To 2
                Dim [oN]() As InvoiceBuilder.InvoiceLine
                If iQue = 1 Then
                    [oN] = oS.ItemSet.Lines
                Else
                    If Not lConsC Then Exit For
                    [oN] = oS.ProductSetData.Lines
                End If
                For Each oNF As InvoiceBuilder.InvoiceLine In [oN]
                    If LCase(Trim(oNF.Record.Identification.Series)) = cEstado OrElse cEstado = String.Empty Then
                        ' Record 54 passes True to both builders, and its CST test uses a
                        ' different code set together with the IPI value. For example, CST 52 puts
                        ' the whole total in nOut, while an unlisted CST with an IPI value of 0
                        ' puts the total in nBase.
                        For Each oNo As InvoiceBuilder.CfopTotal In oNF.BuildCfopTotals(True)
                            If oNo.CFOP <> "5949" And oNo.CFOP <> "6949" Then
                                Dim cTipo As String = If(oNF.IsFiltered, "2", "1")
                                Dim oCF As InvoiceBuilder.CfopTotal = oNF.BuildLineTotal(oNo.CFOP, oNo.Cst, oNo.Percent, True)
                                Dim nBase As Double = 0
                                Dim nOut As Double = 0
                                Dim nSitue As Double = NORRARA.Numeros.Val(oNo.Cst)
                                If nSitue = 2 OrElse nSitue = 3 OrElse nSitue = 4 OrElse nSitue = 52 OrElse nSitue = 53 OrElse nSitue = 54 Then
                                    nOut = oCF.Totals.Total
                                ElseIf oCF.Totals.Ipi.Value <= 0 Then
                                    nBase = oCF.Totals.Total
                                End If
                                Dim cVol As String = If(iQue = 2, oNF.Record.Buyer.Cnpj, oNF.Record.Seller.Cnpj)
                                Dim cIns As String = If(iQue = 2, oNF.Record.Buyer.StateRegistration, oNF.Record.Seller.StateRegistration)
                                cIns = If(NORRARA.Formatacao.So_Numeros(cIns, False) = String.Empty, "ISENTO", NORRARA.Formatacao.So_Numeros(cIns, False))
                                Dim cEst0 As String = If(iQue = 2, oNF.Record.Buyer.Address.State, oNF.Record.Seller.Address.State)
                                cNote = "54" & NORRARA.Formatacao.ImpZeros(cVol, 14, False, True, False) _
                                        & NORRARA.Formatacao.ImpEsp(cIns, 14, NORRARA.Formatacao.IEsp.Esquerda, 2) _
                                        & LogFileWriter.FormatJapaneseDate(CStr(oNF.Record.Identification.IssueDate)) _
                                        & UCase(NORRARA.Formatacao.ImpEsp(cEst0, 2, NORRARA.Formatacao.IEsp.Esquerda, 2)) _
                                        & NORRARA.Formatacao.ImpEsp(oNF.Record.Identification.Series, 3, NORRARA.Formatacao.IEsp.Esquerda, 2) _
                                        & NORRARA.Formatacao.ImpZeros(CStr(oNF.Record.Identification.Number), 6, False, True, False) _
                                        & NORRARA.Formatacao.ImpZeros(oNo.CFOP, 4, False, True, False)
                                ' Unlike record 50, record 54 has no type digit and no S/N flag.
                                ' Its amounts start from GrossTotal, and 20 spaces come before the
                                ' final flag.
                                cNote += LogFileWriter.FormatZeroPaddedNumber(oCF.Totals.GrossTotal, 13, 2, False) _
                                        & LogFileWriter.FormatZeroPaddedNumber(oCF.Totals.Ipi.Value, 13, 2, False) _
                                        & LogFileWriter.FormatZeroPaddedNumber(nOut, 13, 2, False) _
                                        & LogFileWriter.FormatZeroPaddedNumber(nBase, 13, 2, False) _
                                        & Space(20) _
                                        & If(oNF.Record.Identification.Issuer.Protocol <> FiscalTextWriter.ProtocolFlag.TP_OP_SN_SIMPLES, "N", "1")
                                oCF = Nothing
                                oSintegra.WriteLine(cNote)
                                nTot1 += 1
                            End If
                        Next
                    End If
                Next
            Next
            '###################################################
            ' Registro 55
            '###################################################
            For iQue = 1 To 2
                Dim [oN]() As InvoiceBuilder.InvoiceLine
                If iQue = 1 Then
                    [oN] = oS.ItemSet.Lines
                Else
                    If Not lConsC Then Exit For
                    [oN] = oS.ProductSetData.Lines
                End If
                For Each oNF As InvoiceBuilder.InvoiceLine In [oN]
                    If LCase(Trim(oNF.Record.Identification.Series)) = cEstado OrElse cEstado = String.Empty Then
                        For Each oNo As InvoiceBuilder.CfopTotal In oNF.BuildCfopTotals(False)
                            If oNo.CFOP <> "5949" And oNo.CFOP <> "6949" Then
                                Dim oCF As InvoiceBuilder.CfopTotal = oNF.BuildLineTotal(oNo.CFOP, oNo.Cst, oNo.Percent, False)
                                ' Only CFOP groups with a positive ST value produce a 55 record,
                                ' so nTot2 can be smaller than nNotas.
                                If oCF.Totals.Icms.StValue > 0 Then
                                    Dim cTipo As String = If(oNF.IsFiltered, "2", "1")
                                    Dim nST As Double = NORRARA.Numeros.Val(oNo.Cst)
                                    Dim nBase As Double
                                    If nST <> 30 AndAlso nST <> 40 AndAlso nST <> 41 AndAlso nST <> 103 AndAlso nST <> 203 AndAlso nST <> 300 AndAlso nST <> 400 Then
                                        nBase = oCF.Totals.Icms.Value
                                    End If
                                    Dim cVol As String = If(iQue = 2, oNF.Record.Buyer.Cnpj, oNF.Record.Seller.Cnpj)
                                    Dim cIns As String = If(iQue = 2, oNF.Record.Buyer.StateRegistration, oNF.Record.Seller.StateRegistration)
                                    cIns = If(NORRARA.Formatacao.So_Numeros(cIns, False) = String.Empty, "ISENTO", NORRARA.Formatacao.So_Numeros(cIns, False))
                                    Dim cEst0 As String = If(iQue = 2, oNF.Record.Buyer.Address.State, oNF.Record.Seller.Address.State)
                                    cNote = "55" & NORRARA.Formatacao.ImpZeros(cVol, 14, False, True, False) _
                                          & NORRARA.Formatacao.ImpEsp(cIns, 14, NORRARA.Formatacao.IEsp.Esquerda, 2) _
                                          & LogFileWriter.FormatJapaneseDate(CStr(oNF.Record.Identification.IssueDate)) _
                                          & UCase(NORRARA.Formatacao.ImpEsp(cEst0, 2, NORRARA.Formatacao.IEsp.Esquerda, 2)) _
                                          & cTipo _
                                          & NORRARA.Formatacao.ImpEsp(oNF.Record.Identification.Series, 3, NORRARA.Formatacao.IEsp.Esquerda, 2) _
                                          & NORRARA.Formatacao.ImpZeros(CStr(oNF.Record.Identification.Number), 6, False, True, False) _
                                          & NORRARA.Formatacao.ImpZeros(oNo.CFOP, 4, False, True, False) _
                                          & If(iQue = 2, "S", "N")
                                    ' The third amount is the sum of other expenses, insurance and
                                    ' freight; for example 5.00 + 2.50 + 10.00 writes 17.50 in 13
                                    ' digits. Here the flag comes before the 30 trailing spaces.
                                    cNote += LogFileWriter.FormatZeroPaddedNumber(oCF.Totals.Icms.StBase, 13, 2, False) _
                                        & LogFileWriter.FormatZeroPaddedNumber(oCF.Totals.Icms.StValue, 13, 2, False) _
                                        & LogFileWriter.FormatZeroPaddedNumber(oCF.Totals.OtherExpenses + oCF.Totals.Insurance + oCF.Totals.Freight.Value, 13, 2, False) _
                                        & If(oNF.Record.Identification.Issuer.Protocol <> FiscalTextWriter.ProtocolFlag.TP_OP_SN_SIMPLES, "N", "1") _
                                        & Space(30)
                                    oSintegra.WriteLine(cNote)
                                    nTot2 += 1
                                End If
                                oCF = Nothing
                            End If
                        Next
                    End If
                Next
            Next

            '###################################################
            ' Registro 60S
            '###################################################
            Dim nItem As Integer
            For iQue = 1 To 2
                Dim [oN]() As InvoiceBuilder.InvoiceLine
                If iQue = 1 Then
                    [oN] = oS.ItemSet.Lines
                Else
                    If Not lConsC Then Exit For
                    [oN] = oS.ProductSetData.Lines
                End If
                For Each oNF As InvoiceBuilder.InvoiceLine In [oN]
                    If LCase(Trim(oNF.Record.Identification.Series)) = cEstado OrElse cEstado = String.Empty Then
                        ' nItem restarts at 1 for each exported invoice line and rises once per
                        ' item, so item numbers run 001, 002 and so on within each line.
                        nItem = 1
                        Dim cTipo As String = If(oNF.IsFiltered, "2", "1")
                        Dim cVol As String = If(iQue = 2, oNF.Record.Buyer.Cnpj, oNF.Record.Seller.Cnpj)
                        ' Every item of the line is written, with no CFOP exclusion and no ST
                        ' test, so the 60S count can exceed the 50 count.
                        For Each oIt As FiscalTextWriter.ItemEntry In oNF.Record.Items
                            cNote = "60S" & NORRARA.Formatacao.ImpZeros(cVol, 14, False, True, False) _
                                    & cTipo _
                                    & NORRARA.Formatacao.ImpEsp(oNF.Record.Identification.Series, 3, NORRARA.Formatacao.IEsp.Esquerda, 2) _
                                    & NORRARA.Formatacao.ImpZeros(CStr(NORRARA.Numeros.Val(CStr(oNF.Record.Identification.Number))), 6, False, True, False) _
                                    & NORRARA.Formatacao.ImpZeros(oIt.Product.CFOP, 4, False, True, False) _
                                    & NORRARA.Formatacao.ImpZeros(CStr(NORRARA.Numeros.Val(oIt.Values.Cst)), 3, False, True, False) _
                                    & NORRARA.Formatacao.ImpZeros(CStr(nItem), 3, False, True, False) _
                                    & NORRARA.Formatacao.ImpEsp(oIt.Product.Code, 14, NORRARA.Formatacao.IEsp.Esquerda, 2) _
                                    & LogFileWriter.FormatZeroPaddedNumber(oIt.Product.Quantity, 11, 3, False) _
                                    & LogFileWriter.FormatZeroPaddedNumber(oIt.Product.TotalPrice, 12, 2, False) _
                                    & LogFileWriter.FormatZeroPaddedNumber(oIt.Product.Discount, 12, 2, False) _
                                    & LogFileWriter.FormatZeroPaddedNumber(oIt.Values.IcmsBase, 12, 2, False) _
                                    & LogFileWriter.FormatZeroPaddedNumber(oIt.Values.StBase, 12, 2, False) _
                                    & LogFileWriter.FormatZeroPaddedNumber(oIt.Values.IpiValue, 12, 2, False) _
                                    & LogFileWriter.FormatZeroPaddedNumber(oIt.Values.IcmsRate, 4, 2, False)
                            oSintegra.WriteLine(cNote)
                            nItens += 1
                            nItem += 1
                        Next
                    End If
                Next
            Next

            ' Runs over every item reference, without the series filter or the two passes, and
            ' looks up each product code's balance as of dFim.
            For Each oRef As InvoiceBuilder.ItemReference In oS.GetItemReferences()
                nSaldo = AccountingRules.GetBalance(oRef.Entry.Product.Code, False, False, dFim, True, 0)
                ' A reference is written when its balance is positive, or in every case when
                ' lUnicaC is False, so zero or negative balances appear only then.
                If nSaldo > 0 Or Not lUnicaC Then
                    ' Every balance line carries the same possessor CNPJ from the string table,
                    ' with a blank registration and a blank state.
                    Dim cCnpjPosse As String = NORRARA.Formatacao.ImpZeros(StringResources.GetCachedString(1276648305), 14, False, True, False)
                    Dim cInscPosse As String = Space(14)
                    Dim cUfPosse As String = Space(2)
                    ' The value is the balance times the unit cost; for example 12.5 units at 4.00
                    ' gives 50.00.
                    Dim nValorTotal As Double = nSaldo * oRef.Entry.Product.UnitCost
                    ' The prefix comes from the string table and is followed by the end date, the
                    ' code, the quantity, the value, a fixed digit 1, the possessor fields and 45
                    ' spaces.
                    cNote = StringResources.GetCachedString(1275720499) & LogFileWriter.FormatJapaneseDate(CStr(dFim)) _
                            & NORRARA.Formatacao.ImpEsp(oRef.Entry.Product.Code, 14, NORRARA.Formatacao.IEsp.Esquerda, 2) _
                            & LogFileWriter.FormatZeroPaddedNumber(nSaldo, 13, 2, False) _
                            & LogFileWriter.FormatZeroPaddedNumber(nValorTotal, 13, 2, False) _
                            & 1 _
                            & cCnpjPosse & cInscPosse & cUfPosse _
                            & Space(45)
                    oSintegra.WriteLine(cNote)
                    nInvent += 1
                End If
            Next

            ' A second pass over the same references writes one product record for each, with no
            ' balance or series filter, so nProd counts every reference.
            For Each oPr As InvoiceBuilder.ItemReference In oS.GetItemReferences()
                Dim nAliqIcms As Double = oPr.Entry.Values.IcmsRate
                Dim nReducao As Double = oPr.Entry.Values.BaseReduction
                Dim nAliqIpi As Double = oPr.Entry.Values.IpiRate
                Dim nBaseST As Double = oPr.Entry.Values.StAmount
                cNote = StringResources.GetCachedString(1275720504) & LogFileWriter.FormatJapaneseDate(CStr(dInicio)) & LogFileWriter.FormatJapaneseDate(CStr(dFim)) _
                        & NORRARA.Formatacao.ImpEsp(oPr.Entry.Product.Code, 14, NORRARA.Formatacao.IEsp.Esquerda, 2) _
                        & NORRARA.Formatacao.ImpEsp(oPr.Entry.Product.Ncm, 8, NORRARA.Formatacao.IEsp.Esquerda, 2) _
                        & NORRARA.Formatacao.ImpEsp(NORRARA.Formatacao.Tira_Acentos(NORRARA.Formatacao.Tira_Simbolos(oPr.Entry.Product.Description, False, False, True, String.Empty, False, False, True, False)), 53, NORRARA.Formatacao.IEsp.Esquerda, 2) _
                        & NORRARA.Formatacao.ImpEsp(oPr.Entry.Product.Unit, 6, NORRARA.Formatacao.IEsp.Esquerda, 2) _
                        & LogFileWriter.FormatZeroPaddedNumber(nAliqIpi, 5, 2, False) _
                        & LogFileWriter.FormatZeroPaddedNumber(nAliqIcms, 4, 2, False) _
                        & LogFileWriter.FormatZeroPaddedNumber(nReducao, 5, 2, False) _
                        & LogFileWriter.FormatZeroPaddedNumber(nBaseST, 13, 2, False)
                oSintegra.WriteLine(cNote)
                nProd += 1
            Next

            ' The export-CFOP rejection runs only after every detail line has been written. The TT
            ' record is reached only in the Else branch, so a rejected file has no
            ' TT line.
            Dim oCfops() As InvoiceBuilder.CfopEntry = oS.GetCfopEntries(True)
            ' Only the first character of each CFOP is tested, after conversion with Val.
            If oCfops.Where(Function(oCfop) NORRARA.Numeros.Val(Left(oCfop.CFOP, 1)) = 7).ToList().Count > 0 Then
                oSintegra.CloseFile()
                ' On rejection the file is closed, cResultado gets a message from the string
                ' table, and the method returns False.
                cResultado = StringResources.GetCachedString(1275720449)
                WriteFiscalReport = False
            Else
                ' The TT line repeats the company CNPJ and registration, then pairs each record
                ' tag with its count padded to 8 digits.
                cNote = "TT" & NORRARA.Formatacao.ImpZeros(oS.Header.Cnpj, 14, False, True, False) _
                        & NORRARA.Formatacao.ImpEsp(NORRARA.Formatacao.So_Numeros(oS.Header.StateRegistration, False), 14, NORRARA.Formatacao.IEsp.Esquerda, 2) _
                        & "50" & NORRARA.Formatacao.ImpZeros(CStr(nNotas), 8, False, True, False) _
                        & "54" & NORRARA.Formatacao.ImpZeros(CStr(nTot1), 8, False, True, False) _
                        & "55" & NORRARA.Formatacao.ImpZeros(CStr(nTot2), 8, False, True, False) _
                        & "60S" & NORRARA.Formatacao.ImpZeros(CStr(nItens), 8, False, True, False) _
                        & StringResources.GetCachedString(1275720499) & NORRARA.Formatacao.ImpZeros(CStr(nInvent), 8, False, True, False) _
                        & StringResources.GetCachedString(1275720504) & NORRARA.Formatacao.ImpZeros(CStr(nProd), 8, False, True, False) _
                        & StringResources.GetCachedString(1275719833) & NORRARA.Formatacao.ImpZeros(CStr(nTotC1), 8, False, True, False) _
                        & StringResources.GetCachedString(1275719910) & NORRARA.Formatacao.ImpZeros(CStr(nTotC2), 8, False, True, False) _
                        & StringResources.GetCachedString(1276966439) & NORRARA.Formatacao.ImpZeros(CStr(nCab + 1 + nNotas + nTot1 + nTot2 + nItens + nInvent + nProd + nTotC1 + nTotC2), 8, False, True, False)
                ' Spaces pad the line to 125 characters before the final string; for example a
                ' 110-character line gets 126 − 110 − 1 = 15 spaces. Space raises an error on a
                ' negative count, so any widened field must keep this line within 125 characters.
                cNote += Space(126 - Len(cNote) - 1) & StringResources.GetCachedString(1276651315)
                oSintegra.WriteLine(cNote)
                oSintegra.CloseFile()
                ' On success the message names the full path of the written file.
                cResultado = "TUDO DONE -- " & cArquivo & " -- devem ter, no minimo, 35 linhas!"
                WriteFiscalReport = True
            End If
        Else
            WriteFiscalReport = False
        End If

    End Function


End Class
