' Builds one HTML report for the record number id by running a chain of queries through
' AppSession.GetDatabase().TBExecutaSql and appending markup to one growing string. A main query
' supplies the header row; if it yields nothing the method returns an empty string, otherwise
' address and customer blocks, optional lines, dates and a status line are added. Two list queries
' then each produce a table: for every list row a detail lookup fills a Hashtable of display
' values, falling back to a second lookup and then to blanks, and the row and its sub-table are
' rendered from that Hashtable. Markup fragments, query texts and column names all come from
' StringResources by numeric key, and the finished body is passed to XHtml.GeraHtmlPaginadoDoc to
' produce the returned page.
Imports NORRARA
Imports NORRARA.Dados
Imports NORRARA.Formatacao

Partial Public NotInheritable Class ReportBuilder
    ''' <summary>
    ''' Returns the full page for id, or String.Empty when the main query does not return a positive
    ''' result. showAddressDetails goes only to ReportHelper.BuildAddressBlock, and
    ''' showCustomerDetails and customerOption go only to ReportHelper.BuildCustomerBlock.
    ''' showPaymentMode adds a line only when the session feature flag is also on, and appendFooter
    ''' controls the closing fragment added before paging. The two list tables are added or skipped
    ''' by their own queries, whatever the flags say.
    ''' </summary>
    Public Function BuildHtmlReport(ByVal id As Integer,
                                    ByVal showCustomerDetails As Boolean,
                                    ByVal showAddressDetails As Boolean,
                                    ByVal appendFooter As Boolean,
                                    ByVal customerOption As Boolean,
                                    ByVal showPaymentMode As Boolean) As String
        ' Rebuilt for each list row and keyed by StringResources texts. Every branch of a row's
        ' lookup writes the same set of keys, so the rendering lines read a value that was set for
        ' this row, even if that value is only an empty string.
        Dim fields As Hashtable
        Dim html As String
        ' Scratch string with three uses in turn: the formatted date for the status line, the
        ' markup of a row's sub-table, and the closing line of field names after each table.
        Dim part As String
        ' cellStyle is inserted into every cell except the first of a row. The first cell gets
        ' firstCellStyle instead, so changing one of them restyles a different set of cells.
        Dim cellStyle As String
        Dim firstCellStyle As String
        ' mainRs holds the header row for most of the method. listRs is reused by the date query
        ' and by both table queries, and detailRs is refilled for each list row.
        Dim detailRs As Recordset = Nothing
        Dim listRs As Recordset = Nothing
        Dim mainRs As Recordset = Nothing
        Dim errorText As String
        ' Created just before the first table and released after it. Only the first table's
        ' primary lookup calls DescribeDay on it.
        Dim calendar As DayCalendar
        Dim result As String = String.Empty
        ' errorText is reset to empty before every TBExecutaSql call in this method, so each call
        ' starts from the same empty value.
        errorText = String.Empty
        ' The query text is a resource string with id appended. A return of zero or less is
        ' treated as "no header" and ends the method at once, so nothing after this line runs with
        ' an empty mainRs.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276306800) & id, mainRs, errorText, True, String.Empty, False) <= 0 Then
            mainRs = Nothing
            Return result
        End If
        ' Both styles are read once here and reused in every cell of both tables.
        cellStyle = StringResources.GetCachedString(1276306081)
        firstCellStyle = StringResources.GetCachedString(1276306149)
        ' The address block is keyed by a resource prefix followed by id. The customer block gets
        ' its customer number from a mainRs column through CInt(Val(...)), so a value of "42"
        ' gives 42, and an empty or non-numeric value gives 0.
        html = ReportHelper.BuildAddressBlock(StringResources.GetCachedString(1276306131) & id, True, True, True, True, showAddressDetails,
                         True, False, String.Empty) & ReportHelper.BuildCustomerBlock(CInt(Val(mainRs.Value(StringResources.GetCachedString(1276685264)))),
                                              StringResources.GetCachedString(1276829666), True, True, True, showCustomerDetails, True, customerOption)
        ' The line is written only when this column is non-empty. Inside it, a second column is
        ' added with its own prefix only when that column is also non-empty, so a blank second
        ' column leaves no dangling prefix.
        If mainRs.ValueStr(StringResources.GetCachedString(1276305963)) <> String.Empty Then
            html &= StringResources.GetCachedString(1276305973) _
                & mainRs.ValueStr(StringResources.GetCachedString(1276305963)) _
                & If(mainRs.ValueStr(StringResources.GetCachedString(1276305934)) =
                     String.Empty, String.Empty, StringResources.GetCachedString(1276305948) _
                                        & mainRs.ValueStr(StringResources.GetCachedString(1276305934))) _
                & StringResources.GetCachedString(1276679588)
        End If
        ' AndAlso short-circuits, so the session feature flag is not checked at all when
        ' showPaymentMode is False.
        If showPaymentMode AndAlso AppSession.Session.FeatureFlags.IsPaymentModeEnabled() Then
            ' The mode comes from an integer column of the header row, mapped by
            ' InstallmentData.GetPaymentModeFor.
            Dim mode As InstallmentData.PaymentMode = InstallmentData.GetPaymentModeFor(mainRs.ValueInteger(StringResources.GetCachedString(1276893498)))
            ' Nothing in this comparison means that no line is written for that result. Any other
            ' mode is printed as one of two texts: one for PaymentMode.Standard and the other for
            ' every non-Standard mode.
            If mode <> Nothing Then
                html &= StringResources.GetCachedString(1276306028) _
                       & If(mode = InstallmentData.PaymentMode.Standard, StringResources.GetCachedString(1276306340),
                            StringResources.GetCachedString(1276306007)) _
                       & StringResources.GetCachedString(1276679588)
            End If
        End If
        ' The id and two header dates follow in a fixed order. Both dates pass through FormataData
        ' with style 3.
        html &= StringResources.GetCachedString(1276306363) & id
        html &= StringResources.GetCachedString(1276306222) & FormataData(mainRs.Value(StringResources.GetCachedString(1276822729)), 3)
        html &= StringResources.GetCachedString(1276306186) & FormataData(mainRs.Value(StringResources.GetCachedString(1276848150)), 3)
        ' part is cleared before the query, so a failed query, or a first value that is not a
        ' date, leaves it empty and the fallback text is used below.
        part = String.Empty
        errorText = String.Empty
        ' Only the first row of this result is read. Its value is formatted when IsDate accepts it
        ' and discarded otherwise.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276306278) _
                                         & id _
                                         & StringResources.GetCachedString(1276305448), listRs, errorText, True, String.Empty, False) > 0 Then
            part = listRs.Value(StringResources.GetCachedString(1276305482))
            If IsDate(part) Then
                part = Formata_Data(part, 3, False)
            Else
                part = String.Empty
            End If
        End If
        ' Releases the date query's result before listRs is reused for the first table.
        listRs = Nothing
        ' A date such as the formatted value of a valid date is printed as is. An empty or
        ' whitespace-only part, for example "  ", trims to empty, and the fixed fallback text is
        ' printed instead.
        html &= StringResources.GetCachedString(1276305493) _
          & If(Trim(part) = String.Empty, StringResources.GetCachedString(1276305846), part)
        html &= StringResources.GetCachedString(1276305815)
        ' A new DayCalendar per report, used for the day description cell of each first-table row.
        calendar = New DayCalendar()
        errorText = String.Empty
        ' The first table is emitted only when this list query returns a positive result.
        ' Otherwise the header, the rows and the field-name line are all skipped, and no empty
        ' table appears.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276305904) _
                                         & id _
                                         & StringResources.GetCachedString(1276309180), listRs, errorText, True, String.Empty, False) > 0 Then
            ' Table opening and header row: the first header cell uses a different leading
            ' fragment, and each later header cell is the shared cell prefix plus cellStyle plus
            ' its caption fragment.
            html &= StringResources.GetCachedString(1276309226)
            html &= StringResources.GetCachedString(1276309436)
            html &= StringResources.GetCachedString(1276309303) & cellStyle & StringResources.GetCachedString(1276309268)
            html &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276309315)
            html &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276308609)
            html &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276308687)
            html &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276308497)
            html &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276308562)
            html &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276308876)
            html &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276308944)
            html &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276308756)
            html &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276308110)
            html &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276308170)
            html &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276307978)
            html &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276308037)
            html &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276308363)
            ' One pass per list row. Each pass emits a numbered row, a row with two list columns,
            ' a detail row, a day row and, for some rows, a sub-table.
            Do While Not listRs.EOF
                ' The row number is Val of a list column. For example "7" prints 7 and an empty
                ' value prints 0.
                html &= StringResources.GetCachedString(1276308434) _
                  & Val(listRs.Value(StringResources.GetCachedString(1276989734))) _
                  & StringResources.GetCachedString(1276679197)
                html &= StringResources.GetCachedString(1276308310) & firstCellStyle & StringResources.GetCachedString(1276307617) & listRs.Value(StringResources.GetCachedString(1276684478)) & StringResources.GetCachedString(1276641789) & listRs.Value(StringResources.GetCachedString(1276650351)) & StringResources.GetCachedString(1276681040)
                ' A fresh Hashtable per row, so values from the previous row cannot show through
                ' when this row's lookup fills fewer sources.
                fields = New Hashtable
                errorText = String.Empty
                ' Primary lookup, keyed by Val of one list column. When it does not return a
                ' positive result, the Else branch tries a different query keyed by another list
                ' column.
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276307585) _
                                                 & Val(listRs.Value(StringResources.GetCachedString(1276145274))), detailRs, errorText, True, String.Empty, False) > 0 Then
                    fields(StringResources.GetCachedString(1277004799)) = detailRs.Value(StringResources.GetCachedString(1277004799))
                    fields(StringResources.GetCachedString(1276307783)) = detailRs.Value(StringResources.GetCachedString(1276307783))
                    fields(StringResources.GetCachedString(1276911482)) = detailRs.Value(StringResources.GetCachedString(1276911482))
                    fields(StringResources.GetCachedString(1277010426)) = detailRs.Value(StringResources.GetCachedString(1277010426))
                    ' The value is blanked when its trimmed, upper-cased form equals one fixed
                    ' resource text. Any other value is kept unchanged, including its original
                    ' case and spacing.
                    fields(StringResources.GetCachedString(1276307798)) = If(UCase(Trim(detailRs.Value(StringResources.GetCachedString(1276307798)))) = StringResources.GetCachedString(1276311206), String.Empty, detailRs.Value(StringResources.GetCachedString(1276307798)))
                    fields(StringResources.GetCachedString(1277019717)) = detailRs.Value(StringResources.GetCachedString(1277019717))
                    fields(StringResources.GetCachedString(1277010307)) = detailRs.Value(StringResources.GetCachedString(1277010307))
                    fields(StringResources.GetCachedString(1277004238)) = detailRs.Value(StringResources.GetCachedString(1277004238))
                    fields(StringResources.GetCachedString(1277010400)) = detailRs.Value(StringResources.GetCachedString(1277010400))
                    fields(StringResources.GetCachedString(1276847129)) = detailRs.Value(StringResources.GetCachedString(1276847129))
                    ' A suffix is appended only when a flag column's Val is exactly 1. For example
                    ' "1" adds it, while "0", "2" or an empty flag leaves the value bare.
                    fields(StringResources.GetCachedString(1277010321)) = detailRs.Value(StringResources.GetCachedString(1277010321)) & If(Val(detailRs.Value(StringResources.GetCachedString(1277020077))) = 1, StringResources.GetCachedString(1276311225), String.Empty)
                    fields(StringResources.GetCachedString(1277019752)) = detailRs.Value(StringResources.GetCachedString(1277019752))
                    fields(StringResources.GetCachedString(1277010338)) = detailRs.Value(StringResources.GetCachedString(1277010338))
                    ' Stored as a fixed prefix plus the key used for the primary lookup. The
                    ' fallback branch uses a different prefix and key, so this cell shows which
                    ' lookup filled the row.
                    fields(StringResources.GetCachedString(1276311172)) = StringResources.GetCachedString(1276311191) _
                                      & Val(listRs.Value(StringResources.GetCachedString(1276145274)))
                    fields(StringResources.GetCachedString(1277020142)) = detailRs.Value(StringResources.GetCachedString(1277020142))
                    fields(StringResources.GetCachedString(1277020159)) = detailRs.Value(StringResources.GetCachedString(1277020159))
                    fields(StringResources.GetCachedString(1277020108)) = detailRs.Value(StringResources.GetCachedString(1277020108))
                    fields(StringResources.GetCachedString(1277019938)) = detailRs.Value(StringResources.GetCachedString(1277019938))
                    fields(StringResources.GetCachedString(1277019952)) = detailRs.Value(StringResources.GetCachedString(1277019952))
                    fields(StringResources.GetCachedString(1277019965)) = detailRs.Value(StringResources.GetCachedString(1277019965))
                    fields(StringResources.GetCachedString(1277019924)) = detailRs.Value(StringResources.GetCachedString(1277019924))
                    fields(StringResources.GetCachedString(1277020014)) = detailRs.Value(StringResources.GetCachedString(1277020014))
                    fields(StringResources.GetCachedString(1276824784)) = detailRs.Value(StringResources.GetCachedString(1276824784))
                    ' When this column trims to empty, the value of the 1276824784 column is shown
                    ' in its place.
                    fields(StringResources.GetCachedString(1277006211)) = If(Trim(detailRs.Value(StringResources.GetCachedString(1277006211))) = String.Empty, detailRs.Value(StringResources.GetCachedString(1276824784)), detailRs.Value(StringResources.GetCachedString(1277006211)))
                    ' The day description is computed from the same list key used for the primary
                    ' lookup, converted with CInt(Val(...)).
                    fields(StringResources.GetCachedString(1276311264)) = calendar.DescribeDay(CInt(Val(listRs.Value(StringResources.GetCachedString(1276145274)))))
                Else
                    ' Fallback lookup, with its own query text, keyed by the second list column.
                    errorText = String.Empty
                    If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276311284) _
                                        & Val(listRs.Value(StringResources.GetCachedString(1276145806))), detailRs, errorText, True, String.Empty, False) > 0 Then
                        fields(StringResources.GetCachedString(1277004799)) = detailRs.Value(StringResources.GetCachedString(1277004799))
                        fields(StringResources.GetCachedString(1276307783)) = detailRs.Value(StringResources.GetCachedString(1276307783))
                        fields(StringResources.GetCachedString(1276911482)) = detailRs.Value(StringResources.GetCachedString(1276911482))
                        fields(StringResources.GetCachedString(1277010426)) = detailRs.Value(StringResources.GetCachedString(1277010426))
                        fields(StringResources.GetCachedString(1276307798)) = If(UCase(Trim(detailRs.Value(StringResources.GetCachedString(1276307798)))) = StringResources.GetCachedString(1276311206), String.Empty, detailRs.Value(StringResources.GetCachedString(1276307798)))
                        ' Val reads only the leading number, so a value such as "1753-01-01" gives
                        ' 1753 and is blanked. Any value whose leading number is not 1753 is kept.
                        fields(StringResources.GetCachedString(1277019717)) = If(Val(detailRs.Value(StringResources.GetCachedString(1277019717))) = 1753, String.Empty, detailRs.Value(StringResources.GetCachedString(1277019717)))
                        ' These fields start blank and are filled below only when the date check
                        ' passes.
                        fields(StringResources.GetCachedString(1277010307)) = String.Empty
                        fields(StringResources.GetCachedString(1277004238)) = String.Empty
                        fields(StringResources.GetCachedString(1277010400)) = String.Empty
                        fields(StringResources.GetCachedString(1276847129)) = String.Empty
                        fields(StringResources.GetCachedString(1277010321)) = String.Empty
                        fields(StringResources.GetCachedString(1277019752)) = String.Empty
                        fields(StringResources.GetCachedString(1277010338)) = String.Empty
                        ' IsDate guards the CDate calls. The four fields are filled only when the
                        ' date is after 1/1/1753 and lies more than 12 whole months ahead of
                        ' Today, as counted by DateDiff in months. A date 13 months ahead gives 13
                        ' and passes; a date exactly 12 months ahead gives 12 and stays blank.
                        If IsDate(detailRs.Value(StringResources.GetCachedString(1277010338))) Then
                            ' And, unlike AndAlso, evaluates both comparisons, so CDate runs twice
                            ' on the same value. Both calls are covered by the IsDate check above.
                            If CDate(detailRs.Value(StringResources.GetCachedString(1277010338))) > #1/1/1753# And DateDiff(DateInterval.Month, Today, CDate(detailRs.Value(StringResources.GetCachedString(1277010338)))) > 12 Then
                                fields(StringResources.GetCachedString(1276847129)) = detailRs.Value(StringResources.GetCachedString(1276847129))
                                fields(StringResources.GetCachedString(1277010321)) = detailRs.Value(StringResources.GetCachedString(1277010321)) _
                                            & If(Val(detailRs.Value(StringResources.GetCachedString(1277020077))) = 1,
                                                 StringResources.GetCachedString(1276311225), String.Empty)
                                fields(StringResources.GetCachedString(1277019752)) = detailRs.Value(StringResources.GetCachedString(1277019752))
                                fields(StringResources.GetCachedString(1277010338)) = detailRs.Value(StringResources.GetCachedString(1277010338))
                            End If
                        End If
                        ' A different prefix from the primary branch's, followed by the fallback's
                        ' own key.
                        fields(StringResources.GetCachedString(1276311172)) = StringResources.GetCachedString(1276310700) _
                                      & Val(listRs.Value(StringResources.GetCachedString(1276145806)))
                        ' The values shown in the optional sub-table are left blank for fallback
                        ' rows.
                        fields(StringResources.GetCachedString(1277020142)) = String.Empty
                        fields(StringResources.GetCachedString(1277020159)) = String.Empty
                        fields(StringResources.GetCachedString(1277020108)) = String.Empty
                        fields(StringResources.GetCachedString(1277019938)) = String.Empty
                        fields(StringResources.GetCachedString(1277019952)) = String.Empty
                        fields(StringResources.GetCachedString(1277019965)) = String.Empty
                        fields(StringResources.GetCachedString(1277019924)) = String.Empty
                        fields(StringResources.GetCachedString(1277020014)) = String.Empty
                        fields(StringResources.GetCachedString(1277006211)) = String.Empty
                        fields(StringResources.GetCachedString(1276824784)) = String.Empty
                        fields(StringResources.GetCachedString(1276311264)) = String.Empty
                    Else
                        ' Neither lookup produced a positive result. Every key is still set to
                        ' empty, so the row renders with blank cells instead of failing on a
                        ' missing key.
                        fields(StringResources.GetCachedString(1277004799)) = String.Empty
                        fields(StringResources.GetCachedString(1276307783)) = String.Empty
                        fields(StringResources.GetCachedString(1276911482)) = String.Empty
                        fields(StringResources.GetCachedString(1277010426)) = String.Empty
                        fields(StringResources.GetCachedString(1276307798)) = String.Empty
                        fields(StringResources.GetCachedString(1277019717)) = String.Empty
                        fields(StringResources.GetCachedString(1277010307)) = String.Empty
                        fields(StringResources.GetCachedString(1277004238)) = String.Empty
                        fields(StringResources.GetCachedString(1277010400)) = String.Empty
                        fields(StringResources.GetCachedString(1276847129)) = String.Empty
                        fields(StringResources.GetCachedString(1277010321)) = String.Empty
                        fields(StringResources.GetCachedString(1277019752)) = String.Empty
                        fields(StringResources.GetCachedString(1277010338)) = String.Empty
                        fields(StringResources.GetCachedString(1276311172)) = String.Empty
                        fields(StringResources.GetCachedString(1277020142)) = String.Empty
                        fields(StringResources.GetCachedString(1277020159)) = String.Empty
                        fields(StringResources.GetCachedString(1277020108)) = String.Empty
                        fields(StringResources.GetCachedString(1277019938)) = String.Empty
                        fields(StringResources.GetCachedString(1277019952)) = String.Empty
                        fields(StringResources.GetCachedString(1277019965)) = String.Empty
                        fields(StringResources.GetCachedString(1277019924)) = String.Empty
                        fields(StringResources.GetCachedString(1277020014)) = String.Empty
                        fields(StringResources.GetCachedString(1277006211)) = String.Empty
                        fields(StringResources.GetCachedString(1276824784)) = String.Empty
                        fields(StringResources.GetCachedString(1276311264)) = String.Empty
                    End If
                End If
                ' Runs after every branch. A value that IsDate accepts and that is on or before
                ' 1/1/1753 is blanked. A non-date value, including an empty string, fails IsDate
                ' and is left as it is.
                If IsDate(fields(StringResources.GetCachedString(1277019752))) Then
                    If CDate(fields(StringResources.GetCachedString(1277019752))) <= #1/1/1753# Then
                        fields(StringResources.GetCachedString(1277019752)) = String.Empty
                    End If
                End If
                ' Same rule for the second date field. Both must be cleaned before the formatting
                ' lines below read them.
                If IsDate(fields(StringResources.GetCachedString(1277010338))) Then
                    If CDate(fields(StringResources.GetCachedString(1277010338))) <= #1/1/1753# Then
                        fields(StringResources.GetCachedString(1277010338)) = String.Empty
                    End If
                End If
                ' Detail row: a row-opening fragment and then one cell per field, in a fixed order
                ' that the header row above must keep.
                html &= StringResources.GetCachedString(1276310716)
                html &= StringResources.GetCachedString(1276683852) & firstCellStyle & StringResources.GetCachedString(1276310758) & fields(StringResources.GetCachedString(1277004799)) & StringResources.GetCachedString(1276679197)
                html &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276310728) & fields(StringResources.GetCachedString(1276307783)) & StringResources.GetCachedString(1276641789) & fields(StringResources.GetCachedString(1276911482)) & StringResources.GetCachedString(1276679197)
                html &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276310528) & fields(StringResources.GetCachedString(1277010426)) & StringResources.GetCachedString(1276679197)
                html &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276310635) & fields(StringResources.GetCachedString(1276307798)) & StringResources.GetCachedString(1276679197)
                html &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276310610) & fields(StringResources.GetCachedString(1277019717)) & StringResources.GetCachedString(1276679197)
                ' This cell and the two later date cells go through FormataData with style 3. The
                ' other cells insert the Hashtable value directly.
                html &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276310970) & FormataData(fields(StringResources.GetCachedString(1277010307)), 3) & StringResources.GetCachedString(1276679197)
                html &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276311011) & fields(StringResources.GetCachedString(1277004238)) & StringResources.GetCachedString(1276679197)
                html &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276310610) & fields(StringResources.GetCachedString(1277010400)) & StringResources.GetCachedString(1276679197)
                html &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276310635) & fields(StringResources.GetCachedString(1276847129)) & StringResources.GetCachedString(1276679197)
                html &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276310635) & fields(StringResources.GetCachedString(1277010321)) & StringResources.GetCachedString(1276679197)
                html &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276310970) & FormataData(fields(StringResources.GetCachedString(1277019752)), 3) & StringResources.GetCachedString(1276679197)
                html &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276310970) & FormataData(fields(StringResources.GetCachedString(1277010338)), 3) & StringResources.GetCachedString(1276679197)
                html &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276310986) & fields(StringResources.GetCachedString(1276311172)) & StringResources.GetCachedString(1276679197)
                ' Closes the detail row. The next lines add a row whose second cell is the day
                ' description.
                html &= StringResources.GetCachedString(1276680144)
                html &= StringResources.GetCachedString(1276680178)
                html &= StringResources.GetCachedString(1276308310) & firstCellStyle & StringResources.GetCachedString(1276310787)
                html &= StringResources.GetCachedString(1276308310) & cellStyle & StringResources.GetCachedString(1276310906) & fields(StringResources.GetCachedString(1276311264)) & StringResources.GetCachedString(1276681040)
                ' InStr returns a 1-based position, or 0 when the text is absent, and
                ' CompareMethod.Text ignores case. The sub-table is added only when the list
                ' column contains either resource text. Or evaluates both InStr calls even when
                ' the first one matches.
                If InStr(1, listRs.Value(StringResources.GetCachedString(1276650351)), StringResources.GetCachedString(1277077449), CompareMethod.Text) <> 0 Or
                     InStr(1, listRs.Value(StringResources.GetCachedString(1276650351)), StringResources.GetCachedString(1276977503), CompareMethod.Text) <> 0 Then
                    ' The sub-table is built in part first: an opening fragment, a header row of
                    ' captions, and one data row from the values gathered above.
                    part =
                        StringResources.GetCachedString(1276310203)
                    part &= StringResources.GetCachedString(1276310142)
                    part &= StringResources.GetCachedString(1276683852) & firstCellStyle & StringResources.GetCachedString(1276310107)
                    part &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276310427)
                    part &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276310485)
                    part &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276310286)
                    part &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276310339)
                    part &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276309677)
                    part &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276309730)
                    part &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276309717)
                    part &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276309516)
                    part &= StringResources.GetCachedString(1276680144)
                    part &= StringResources.GetCachedString(1276310716)
                    part &= StringResources.GetCachedString(1276683852) & firstCellStyle & StringResources.GetCachedString(1276309629) & fields(StringResources.GetCachedString(1277020142)) & StringResources.GetCachedString(1276679197)
                    part &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276309629) _
                           & fields(StringResources.GetCachedString(1277020159)) & StringResources.GetCachedString(1276679197)
                    part &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276309629) _
                           & fields(StringResources.GetCachedString(1277020108)) & StringResources.GetCachedString(1276679197)
                    part &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276309629) _
                           & fields(StringResources.GetCachedString(1277019938)) & StringResources.GetCachedString(1276679197)
                    part &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276309629) _
                           & fields(StringResources.GetCachedString(1277019952)) & StringResources.GetCachedString(1276679197)
                    part &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276309629) _
                           & fields(StringResources.GetCachedString(1277019965)) & StringResources.GetCachedString(1276679197)
                    part &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276309629) _
                           & fields(StringResources.GetCachedString(1277019924)) & StringResources.GetCachedString(1276679197)
                    part &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276309629) _
                           & fields(StringResources.GetCachedString(1277020014)) & StringResources.GetCachedString(1276679197)
                    part &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276309629) _
                           & fields(StringResources.GetCachedString(1277006211)) & StringResources.GetCachedString(1276679197)
                    part &= StringResources.GetCachedString(1276680144)
                    part &= StringResources.GetCachedString(1276681624)
                    ' The sub-table is wrapped in its own row and cell before being appended to
                    ' the main table.
                    html &= StringResources.GetCachedString(1276309930) & cellStyle & StringResources.GetCachedString(1276309941)
                    html &= part & StringResources.GetCachedString(1276681040)
                End If
                ' Drops this row's values and detail result before moving on. The next pass starts
                ' with a new Hashtable.
                fields = Nothing
                detailRs = Nothing
                ' Advancing is needed to reach EOF. Without this call the loop would never end.
                listRs.MoveNext()
            Loop
            ' Closes the table, then adds a line that joins InstallmentData.GetFullFieldNames()
            ' with a resource separator through Conversoes.ColecaoParaString.
            html &= StringResources.GetCachedString(1276681624)
            part = StringResources.GetCachedString(1276309914) & Conversoes.ColecaoParaString(InstallmentData.GetFullFieldNames(),
                                        StringResources.GetCachedString(1276647805)) & StringResources.GetCachedString(1276679588)
            html &= part & StringResources.GetCachedString(1276679749)
        End If
        ' Released after the first table, since the second table does not use it.
        calendar = Nothing
        errorText = String.Empty
        ' The second list query uses the same closing text as the first but a different opening
        ' text. Again the whole table is skipped when the query does not return a positive result.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276309796) _
                                         & id _
                                         & StringResources.GetCachedString(1276309180), listRs, errorText, True, String.Empty, False) > 0 Then
            ' Opening and header row of the second table, built with the same prefix and style
            ' pattern as the first.
            html &= StringResources.GetCachedString(1276313244)
            html &= StringResources.GetCachedString(1276313527)
            html &= StringResources.GetCachedString(1276309303) & cellStyle & StringResources.GetCachedString(1276313397)
            html &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276313441)
            html &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276312750)
            html &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276312817)
            html &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276308562)
            html &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276312627)
            html &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276312692)
            html &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276313010)
            html &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276308363)
            ' Same per-row pattern as the first loop. The sub-table here is added for every row,
            ' with no text check on the list column.
            Do While Not listRs.EOF
                html &= StringResources.GetCachedString(1276313076) _
                  & Val(listRs.Value(StringResources.GetCachedString(1276989734))) _
                  & StringResources.GetCachedString(1276679197)
                html &= StringResources.GetCachedString(1276308310) & firstCellStyle & StringResources.GetCachedString(1276312959) & listRs.Value(StringResources.GetCachedString(1276684478)) & StringResources.GetCachedString(1276641789) & listRs.Value(StringResources.GetCachedString(1276650351)) & StringResources.GetCachedString(1276681040)
                fields = New Hashtable
                errorText = String.Empty
                ' The primary and fallback lookups here share one query text and differ only in
                ' which list column supplies the key.
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276312926) _
                                                 & Val(listRs.Value(StringResources.GetCachedString(1276145274))), detailRs, errorText, True, String.Empty, False) > 0 Then
                    fields(StringResources.GetCachedString(1276911482)) = detailRs.Value(StringResources.GetCachedString(1276911482))
                    fields(StringResources.GetCachedString(1277022219)) = detailRs.Value(StringResources.GetCachedString(1277022219))
                    fields(StringResources.GetCachedString(1276912330)) = detailRs.Value(StringResources.GetCachedString(1276912330))
                    fields(StringResources.GetCachedString(1277019717)) = detailRs.Value(StringResources.GetCachedString(1277019717))
                    fields(StringResources.GetCachedString(1277022266)) = detailRs.Value(StringResources.GetCachedString(1277022266))
                    ' This key is filled from a differently named column. The same key is filled
                    ' the same way in the fallback branch below.
                    fields(StringResources.GetCachedString(1276312219)) = detailRs.Value(StringResources.GetCachedString(1277022236))
                    fields(StringResources.GetCachedString(1276311172)) = StringResources.GetCachedString(1276311191) _
                                      & Val(listRs.Value(StringResources.GetCachedString(1276145274)))
                    fields(StringResources.GetCachedString(1277022326)) = detailRs.Value(StringResources.GetCachedString(1277022326))
                    fields(StringResources.GetCachedString(1277022333)) = detailRs.Value(StringResources.GetCachedString(1277022333))
                    fields(StringResources.GetCachedString(1277022281)) = detailRs.Value(StringResources.GetCachedString(1277022281))
                    ' The composite value is the base column, a separator, one of two texts chosen
                    ' by whether a flag's Val is exactly 1, and a closing text. For example, flag
                    ' "1" selects the first text and flag "0" selects the second.
                    fields(StringResources.GetCachedString(1277024100)) = (detailRs.Value(StringResources.GetCachedString(1277022627))) &
                            StringResources.GetCachedString(1276838507) &
                            If(Val(detailRs.Value(StringResources.GetCachedString(1277022708))) =
                               1,
                               StringResources.GetCachedString(1276312256),
                               StringResources.GetCachedString(1276312306)) &
                            StringResources.GetCachedString(1276312278)
                    fields(StringResources.GetCachedString(1276970621)) = detailRs.Value(StringResources.GetCachedString(1277022647))
                    fields(StringResources.GetCachedString(1276312116)) = detailRs.Value(StringResources.GetCachedString(1277022598))
                    fields(StringResources.GetCachedString(1276970665)) = detailRs.Value(StringResources.GetCachedString(1277022609))
                    fields(StringResources.GetCachedString(1276312125)) = detailRs.Value(StringResources.GetCachedString(1277022688))
                    fields(StringResources.GetCachedString(1277022418)) = detailRs.Value(StringResources.GetCachedString(1277022418))
                    fields(StringResources.GetCachedString(1277022246)) = detailRs.Value(StringResources.GetCachedString(1277022246))
                    fields(StringResources.GetCachedString(1277006211)) = detailRs.Value(StringResources.GetCachedString(1277006211))
                Else
                    errorText = String.Empty
                    ' Fallback keyed by the second list column. It fills the first group of fields
                    ' from the detail row and leaves the sub-table values blank.
                    If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276312926) _
                                        & Val(listRs.Value(StringResources.GetCachedString(1276145806))), detailRs, errorText, True, String.Empty, False) > 0 Then
                        fields(StringResources.GetCachedString(1276911482)) = detailRs.Value(StringResources.GetCachedString(1276911482))
                        fields(StringResources.GetCachedString(1277022219)) = detailRs.Value(StringResources.GetCachedString(1277022219))
                        fields(StringResources.GetCachedString(1276912330)) = detailRs.Value(StringResources.GetCachedString(1276912330))
                        fields(StringResources.GetCachedString(1277019717)) = detailRs.Value(StringResources.GetCachedString(1277019717))
                        fields(StringResources.GetCachedString(1277022266)) = detailRs.Value(StringResources.GetCachedString(1277022266))
                        fields(StringResources.GetCachedString(1276312219)) = detailRs.Value(StringResources.GetCachedString(1277022236))
                        fields(StringResources.GetCachedString(1276311172)) = StringResources.GetCachedString(1276310700) _
                                      & Val(listRs.Value(StringResources.GetCachedString(1276145806)))
                        fields(StringResources.GetCachedString(1277022326)) = String.Empty
                        fields(StringResources.GetCachedString(1277022333)) = String.Empty
                        fields(StringResources.GetCachedString(1277022281)) = String.Empty
                        ' In the fallback and empty branches this composite field gets a fixed
                        ' resource text instead of an empty string.
                        fields(StringResources.GetCachedString(1277024100)) = StringResources.GetCachedString(1276312073)
                        fields(StringResources.GetCachedString(1276970621)) = String.Empty
                        fields(StringResources.GetCachedString(1276312116)) = String.Empty
                        fields(StringResources.GetCachedString(1276970665)) = String.Empty
                        fields(StringResources.GetCachedString(1276312125)) = String.Empty
                        fields(StringResources.GetCachedString(1277022418)) = String.Empty
                        fields(StringResources.GetCachedString(1277022246)) = String.Empty
                        fields(StringResources.GetCachedString(1277006211)) = String.Empty
                    Else
                        ' Neither lookup matched. Every key is set, so the rendering below still
                        ' finds a value for each cell.
                        fields(StringResources.GetCachedString(1276911482)) = String.Empty
                        fields(StringResources.GetCachedString(1277022219)) = String.Empty
                        fields(StringResources.GetCachedString(1276912330)) = String.Empty
                        fields(StringResources.GetCachedString(1277019717)) = String.Empty
                        fields(StringResources.GetCachedString(1277022266)) = String.Empty
                        fields(StringResources.GetCachedString(1276312219)) = String.Empty
                        fields(StringResources.GetCachedString(1276311172)) = String.Empty
                        fields(StringResources.GetCachedString(1277022326)) = String.Empty
                        fields(StringResources.GetCachedString(1277022333)) = String.Empty
                        fields(StringResources.GetCachedString(1277022281)) = String.Empty
                        fields(StringResources.GetCachedString(1277024100)) = StringResources.GetCachedString(1276312073)
                        fields(StringResources.GetCachedString(1276970621)) = String.Empty
                        fields(StringResources.GetCachedString(1276312116)) = String.Empty
                        fields(StringResources.GetCachedString(1276970665)) = String.Empty
                        fields(StringResources.GetCachedString(1276312125)) = String.Empty
                        fields(StringResources.GetCachedString(1277022418)) = String.Empty
                        fields(StringResources.GetCachedString(1277022246)) = String.Empty
                        fields(StringResources.GetCachedString(1277006211)) = String.Empty
                    End If
                End If
                ' Detail row of the second table. One cell has only a caption and no field value.
                html &= StringResources.GetCachedString(1276310716)
                html &= StringResources.GetCachedString(1276683852) & firstCellStyle & StringResources.GetCachedString(1276312156) & fields(StringResources.GetCachedString(1276911482)) & StringResources.GetCachedString(1276679197)
                html &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276312455) & fields(StringResources.GetCachedString(1277022219)) & StringResources.GetCachedString(1276679197)
                html &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276312455) & fields(StringResources.GetCachedString(1276912330)) & StringResources.GetCachedString(1276679197)
                html &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276310610) & fields(StringResources.GetCachedString(1277019717)) & StringResources.GetCachedString(1276679197)
                html &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276312455) & fields(StringResources.GetCachedString(1277022266)) & StringResources.GetCachedString(1276679197)
                html &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276310610) & fields(StringResources.GetCachedString(1276312219)) & StringResources.GetCachedString(1276679197)
                html &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276312559)
                html &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276312537) & fields(StringResources.GetCachedString(1276311172)) & StringResources.GetCachedString(1276679197)
                html &= StringResources.GetCachedString(1276680144)
                ' The sub-table markup is built in full in part before it is appended to html.
                part =
                    StringResources.GetCachedString(1276310203)
                part &= StringResources.GetCachedString(1276310142)
                part &= StringResources.GetCachedString(1276683852) & firstCellStyle & StringResources.GetCachedString(1276312321)
                part &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276312438)
                part &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276311716)
                part &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276311702)
                part &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276311745)
                part &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276311600)
                part &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276311651)
                part &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276311634)
                part &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276311996)
                part &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276312053)
                part &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276311858)
                part &= StringResources.GetCachedString(1276680144)
                part &= StringResources.GetCachedString(1276310716)
                part &= StringResources.GetCachedString(1276683852) & firstCellStyle & StringResources.GetCachedString(1276309629) _
                       & fields(StringResources.GetCachedString(1277022326)) & StringResources.GetCachedString(1276679197)
                part &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276309629) _
                       & fields(StringResources.GetCachedString(1277022333)) & StringResources.GetCachedString(1276679197)
                part &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276311906) _
                       & fields(StringResources.GetCachedString(1277022281)) & StringResources.GetCachedString(1276679197)
                part &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276311882) _
                       & fields(StringResources.GetCachedString(1277024100)) & StringResources.GetCachedString(1276679197)
                part &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276315314) _
                       & fields(StringResources.GetCachedString(1276970621)) & StringResources.GetCachedString(1276679197)
                part &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276315314) _
                       & fields(StringResources.GetCachedString(1276312116)) & StringResources.GetCachedString(1276679197)
                part &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276315314) _
                       & fields(StringResources.GetCachedString(1276970665)) & StringResources.GetCachedString(1276679197)
                part &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276311906) _
                       & fields(StringResources.GetCachedString(1276312125)) & StringResources.GetCachedString(1276679197)
                part &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276309629) _
                       & fields(StringResources.GetCachedString(1277022418)) & StringResources.GetCachedString(1276679197)
                part &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276309629) _
                       & fields(StringResources.GetCachedString(1277022246)) & StringResources.GetCachedString(1276679197)
                part &= StringResources.GetCachedString(1276683852) & cellStyle & StringResources.GetCachedString(1276315290) _
                         & fields(StringResources.GetCachedString(1277006211)) & StringResources.GetCachedString(1276679197)
                part &= StringResources.GetCachedString(1276680144)
                part &= StringResources.GetCachedString(1276681624)
                ' part already holds the values, so releasing fields and detailRs here does not
                ' change what is appended next.
                fields = Nothing
                detailRs = Nothing
                html &= StringResources.GetCachedString(1276309930) & cellStyle & StringResources.GetCachedString(1276315330)
                html &= part & StringResources.GetCachedString(1276681040)
                ' Advances the list so the loop can reach EOF.
                listRs.MoveNext()
            Loop
            ' Closes the second table and adds a field-name line built from
            ' InstallmentData.GetExtendedFieldNames() instead of the full field names.
            html &= StringResources.GetCachedString(1276681624)
            part = StringResources.GetCachedString(1276309914) & Conversoes.ColecaoParaString(InstallmentData.GetExtendedFieldNames(),
                                            StringResources.GetCachedString(1276647805)) & StringResources.GetCachedString(1276679588)
            html &= part & StringResources.GetCachedString(1276679749)
        End If
        ' The footer fragment is the last body content, added after both tables.
        If appendFooter Then
            html &= StringResources.GetCachedString(1276315170)
        End If
        ' The recordsets are released before the page is assembled.
        mainRs = Nothing
        listRs = Nothing
        ' The accumulated body goes to XHtml.GeraHtmlPaginadoDoc together with two resource texts
        ' and fixed arguments, and its return value is what the method returns.
        result = XHtml.GeraHtmlPaginadoDoc(String.Empty, html, 8, 0, String.Empty, String.Empty, String.Empty, StringResources.GetCachedString(1276679601), StringResources.GetCachedString(1276679558), False, False, False, False, String.Empty)
        Return result
    End Function
End Class
