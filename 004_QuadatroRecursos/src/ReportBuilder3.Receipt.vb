' Builds one paginated HTML document for a record chosen by a text key and an integer code. It
' runs a main query, then several follow-up queries through `AppSession.GetDatabase()`, and joins
' resource fragments from `StringResources.GetCachedString` with formatted column values. The main
' recordset drives the header, both party blocks, an optional monthly grid, the totals tables and
' the closing notes. A second recordset supplies item rows, and for each detail item a third query
' may add sub-rows when the appendix feature flag is on. The whole body is built up in the
' function's return variable and wrapped by `NORRARA.XHtml.GeraHtmlPaginadoDoc` only at the very
' end.
Partial Public NotInheritable Class ReportBuilder3

    ''' <summary>
    ''' Returns `String.Empty` when the main query reports zero or fewer rows, and otherwise returns
    ''' the wrapped HTML. `recordCode` enters every query through `CStr`, and `referenceKey` enters
    ''' only in its quote-doubled form.
    ''' </summary>
    Public Function BuildHtmlReport(ByVal referenceKey As String, ByVal recordCode As Integer) As String
        ' The four recordsets are filled by reference through `TBExecutaSql`. They are released by
        ' setting them to `Nothing`: `rsMonths` and `rsExtras` inside their own blocks, and
        ' `rsItems` and `rsMain` after the wrapper call.
        Dim rsMain As NORRARA.Dados.Recordset = Nothing
        Dim rsItems As NORRARA.Dados.Recordset = Nothing
        Dim rsMonths As NORRARA.Dados.Recordset = Nothing
        Dim rsExtras As NORRARA.Dados.Recordset = Nothing

        ' Doubles each apostrophe so the key can sit inside a single-quoted SQL literal, so a'b
        ' becomes a''b. This escaped copy is reused by the main, months, items and extras queries.
        Dim safeKey As String = Replace(referenceKey, "'", "''")
        Dim db As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        ' The main query is joined from three fragments, with the code placed unquoted after the
        ' first and the escaped key after the second.
        Dim sql As String = StringResources.GetCachedString(1276326387) & CStr(recordCode) & StringResources.GetCachedString(1276329645) & safeKey & StringResources.GetCachedString(1276645316)
        Dim errorMessage As String = String.Empty
        Dim codeText As String, amountInWords As String
        Dim index As Integer
        Dim notes As String
        ' `TBExecutaSql` fills `rsMain` by reference and returns a count. A result of zero or less
        ' exits before any HTML is appended, so callers receive an empty string rather than a
        ' partial page. `errorMessage` receives text from the call but is not examined here.
        If db.TBExecutaSql(sql, rsMain, errorMessage, True, String.Empty, False) <= 0 Then
            BuildHtmlReport = String.Empty
            Exit Function
        End If
        ' A flag column equal to 1 spells out the sum of two columns, each first passed through
        ' `ParteInteira`. Any other value, including a blank that `Val` reads as 0, spells out a
        ' single different column.
        If Val(rsMain.Value(StringResources.GetCachedString(1276978989))) = 1 Then
            ' The number goes through `ImpEsp` (width 10, centred, 2 decimals) before
            ' `Numero_Extenso`, so the words are produced from the formatted text rather than from
            ' the raw value.
            amountInWords = NORRARA.Numeros.Numero_Extenso(NORRARA.Formatacao.ImpEsp(NORRARA.Numeros.ParteInteira(rsMain.Value(StringResources.GetCachedString(1277124150))) + NORRARA.Numeros.ParteInteira(rsMain.Value(StringResources.GetCachedString(1277121286))), 10, NORRARA.Formatacao.IEsp.Centro, 2), 2, 80, True, String.Empty)
        Else
            amountInWords = NORRARA.Numeros.Numero_Extenso(NORRARA.Formatacao.ImpEsp(NORRARA.Numeros.ParteInteira(rsMain.Value(StringResources.GetCachedString(1277124178))), 10, NORRARA.Formatacao.IEsp.Centro, 2), 2, 80, True, String.Empty)
        End If
        ' Removes every occurrence of one resource fragment from the spelled-out text.
        amountInWords = Replace(amountInWords, StringResources.GetCachedString(1276644135), String.Empty)
        ' Starts the body with the address block from `ReportHelper.BuildAddressBlock`. Every
        ' later step appends to this value, so it must come first.
        BuildHtmlReport = ReportHelper.BuildAddressBlock(StringResources.GetCachedString(1276329627), True, False, True, True, False, True, False, String.Empty)
        Dim docType As Double
        Dim sequence As Integer
        ' `docType` is read with `Val`, so non-numeric text becomes 0. Only the values 2 and 1 add
        ' a title line, and both append the same column between different opening fragments. Any
        ' other value adds no title line.
        docType = Val(rsMain.Value(StringResources.GetCachedString(1277111908)))
        If docType = 2 Then
            BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276329687) & rsMain.Value(StringResources.GetCachedString(1277134539)) & StringResources.GetCachedString(1276329473)
        ElseIf docType = 1 Then
            BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276329491) & rsMain.Value(StringResources.GetCachedString(1277134539)) & StringResources.GetCachedString(1276329473)
        End If
        BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276329538)
        BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276329873)
        ' Echoes `recordCode` into a header cell, using the same cell-open and cell-close
        ' fragments as the next two cells.
        BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276329940) & CStr(recordCode) & StringResources.GetCachedString(1276679197)
        BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276329737)
        ' This column is right-aligned in width 10 with 2 decimals by `ImpEsp`.
        BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276329940) & NORRARA.Formatacao.ImpEsp(rsMain.Value(StringResources.GetCachedString(1276822729)), 10, NORRARA.Formatacao.IEsp.Direita, 2) & StringResources.GetCachedString(1276679197)
        BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276329814)
        ' A `Val` of 0 (which also covers blank or non-numeric text) picks the first fragment, and
        ' any other number picks the second.
        BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276329940) & If(Val(rsMain.Value(StringResources.GetCachedString(1276966801))) = 0, StringResources.GetCachedString(1277092327), StringResources.GetCachedString(1276989742)) & StringResources.GetCachedString(1276679197)
        ' The mask is a resource prefix followed by one "@" per character after the first, so a
        ' 4-character value gets "@@@" after the prefix. The column must therefore hold at least
        ' one character, because `New String` is given `Len - 1` as its count. The masked text is
        ' then left-aligned to width 5.
        codeText = NORRARA.Formatacao.ImpEsp(NORRARA.Formatacao.FormatEx(rsMain.Value(StringResources.GetCachedString(1276712464)), StringResources.GetCachedString(1276325801) & New String("@"c, Len(rsMain.Value(StringResources.GetCachedString(1276712464))) - 1), False, True, False, False), 5, NORRARA.Formatacao.IEsp.Esquerda, 2)
        ' Wraps the masked code between a prefix and a separator, then appends a second column
        ' unformatted.
        codeText = StringResources.GetCachedString(1276329113) & codeText & StringResources.GetCachedString(1276645201) & rsMain.Value(StringResources.GetCachedString(1276325777))
        BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276329195)
        BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276329000) & codeText & StringResources.GetCachedString(1276681040)
        BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276326491)
        ' The numeric id goes through `CStr(Val(...))`, which normalises text such as "0042" to
        ' "42". A type flag of 1 formats the document column with `Formata_CPF` and adds two more
        ' columns. Any other value uses `Formata_CNPJ` and adds one. This line's structure is
        ' repeated for the second party block further down.
        BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276325850) & CStr(Val(rsMain.Value(StringResources.GetCachedString(1276685264)))) & StringResources.GetCachedString(1276644587) & rsMain.Value(StringResources.GetCachedString(1276853852)) & StringResources.GetCachedString(1276641789) & _
                    If(Val(rsMain.Value(StringResources.GetCachedString(1276682126))) = 1, StringResources.GetCachedString(1276325701) & NORRARA.Formatacao.Formata_CPF(rsMain.Value(StringResources.GetCachedString(1276679439))) & StringResources.GetCachedString(1276325030) & rsMain.Value(StringResources.GetCachedString(1276679450)) & StringResources.GetCachedString(1276329058) & rsMain.Value(StringResources.GetCachedString(1276838542)), StringResources.GetCachedString(1276325689) & NORRARA.Formatacao.Formata_CNPJ(rsMain.Value(StringResources.GetCachedString(1276679439))) & StringResources.GetCachedString(1276325659) & rsMain.Value(StringResources.GetCachedString(1276679450))) & _
                    StringResources.GetCachedString(1276679749) & StringResources.GetCachedString(1276324993) & rsMain.Value(StringResources.GetCachedString(1276679521)) & StringResources.GetCachedString(1276679749)
        ' Address lines for the first party. The postal column goes through `Formata_CEP` with
        ' `False`, and the other columns are appended as stored.
        BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276325091) & rsMain.Value(StringResources.GetCachedString(1277120619)) & StringResources.GetCachedString(1276679749) & StringResources.GetCachedString(1276325057) & rsMain.Value(StringResources.GetCachedString(1276647899)) & StringResources.GetCachedString(1276679749) & StringResources.GetCachedString(1276324897) & rsMain.Value(StringResources.GetCachedString(1276647716)) & StringResources.GetCachedString(1276324864) & _
                    NORRARA.Formatacao.Formata_CEP(rsMain.Value(StringResources.GetCachedString(1276647729)), False) & StringResources.GetCachedString(1276324960) & rsMain.Value(StringResources.GetCachedString(1276647743)) & StringResources.GetCachedString(1276679749)
        BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276845554)

        ' `CInt(Val(...))` turns the column into an integer. `CInt` rounds halves to even, so 12.5
        ' gives 12 and 13.5 gives 14. The value becomes the prefix of every month cell.
        sequence = CInt(Val(rsMain.Value(StringResources.GetCachedString(1276867844))))

        ' Caps the grid at 36 cells even when the count column is larger. A count of 40 still
        ' emits only 36 cells.
        Dim maxMonths As Integer = 36
        ' The monthly grid, with its own heading and address line, is emitted only when this flag
        ' column equals 1.
        If Val(rsMain.Value(StringResources.GetCachedString(1277120557))) = 1 Then
            BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276329035)
            BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276329414)
            BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276325170)
            ' Repeats the first party's postal code and address columns, with the third column
            ' uppercased by `UCase`.
            BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276325137) & NORRARA.Formatacao.Formata_CEP(rsMain.Value(StringResources.GetCachedString(1276647729)), False) & StringResources.GetCachedString(1276641789) & rsMain.Value(StringResources.GetCachedString(1276647716)) & StringResources.GetCachedString(1276641789) & _
                        UCase(rsMain.Value(StringResources.GetCachedString(1276647743))) & StringResources.GetCachedString(1276679749)
            BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276325245)
            rsMonths = Nothing
            Dim monthsDb As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
            ' This query puts the key before the code, the reverse of the main and items queries.
            ' Its return value is ignored, and its rows are read only for cells numbered above 12.
            Dim monthsSql As String = StringResources.GetCachedString(1277134500) & safeKey & StringResources.GetCachedString(1277079195) & CStr(recordCode)
            errorMessage = String.Empty
            monthsDb.TBExecutaSql(monthsSql, rsMonths, errorMessage, True, String.Empty, False)
            ' Walks 1 to `maxMonths` but emits a cell only while `index` is at or below the count
            ' column, which `Val` re-reads on every pass. A count of 0 or a blank emits no cells.
            For index = 1 To maxMonths
                If index <= Val(rsMain.Value(StringResources.GetCachedString(1277124328))) Then
                    ' Cell values are read from column names made by appending the index to a base
                    ' name. Cells 1 to 12 come from `rsMain`, and cells 13 onward read the same
                    ' suffixed names from `rsMonths`. The months query must therefore expose
                    ' columns suffixed 13 up to the count.
                    If index > 12 Then
                        ' A cell is the formatted sequence, a separator and the formatted index,
                        ' left-aligned to width 10, then a second value right-aligned to width 10
                        ' and the formatted value. The index is printed as 0 whenever its value
                        ' column is zero, so cell 14 with a zero value shows a formatted 0 rather
                        ' than 14.
                        BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276325206) & NORRARA.Formatacao.ImpEsp(NORRARA.Formatacao.FormatEx(CStr(sequence), StringResources.GetCachedString(1277054351), False, True, False, False) & StringResources.GetCachedString(1276641573) & NORRARA.Formatacao.FormatEx(CStr(If(Val(rsMonths.Value(StringResources.GetCachedString(1276729062) & CStr(index))) = 0, 0, index)), StringResources.GetCachedString(1276676991), False, True, False, False), 10, NORRARA.Formatacao.IEsp.Esquerda, 2) & StringResources.GetCachedString(1276641789) & NORRARA.Formatacao.ImpEsp(rsMonths.Value(StringResources.GetCachedString(1276728960) & CStr(index)), 10, NORRARA.Formatacao.IEsp.Direita, 2) & StringResources.GetCachedString(1276641789) & NORRARA.Formatacao.FormatEx(rsMonths.Value(StringResources.GetCachedString(1276729062) & CStr(index)), StringResources.GetCachedString(1276324517), False, True, False, False) & StringResources.GetCachedString(1276679197)
                    Else
                        ' Same layout as the branch above, reading from `rsMain` for the first
                        ' twelve cells.
                        BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276325206) & NORRARA.Formatacao.ImpEsp(NORRARA.Formatacao.FormatEx(CStr(sequence), StringResources.GetCachedString(1277054351), False, True, False, False) & StringResources.GetCachedString(1276641573) & NORRARA.Formatacao.FormatEx(CStr(If(Val(rsMain.Value(StringResources.GetCachedString(1276729062) & CStr(index))) = 0, 0, index)), StringResources.GetCachedString(1276676991), False, True, False, False), 10, NORRARA.Formatacao.IEsp.Esquerda, 2) & StringResources.GetCachedString(1276641789) & NORRARA.Formatacao.ImpEsp(rsMain.Value(StringResources.GetCachedString(1276728960) & CStr(index)), 10, NORRARA.Formatacao.IEsp.Direita, 2) & StringResources.GetCachedString(1276641789) & NORRARA.Formatacao.FormatEx(rsMain.Value(StringResources.GetCachedString(1276729062) & CStr(index)), StringResources.GetCachedString(1276324517), False, True, False, False) & StringResources.GetCachedString(1276679197)
                    End If
                    ' Appends a row-break fragment after every third emitted cell, so cells are
                    ' grouped three per row. With a count of 7, breaks follow cells 3 and 6, and
                    ' cell 7 is followed only by the block-closing fragment.
                    If index Mod 3 = 0 Then
                        BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276845538)
                    End If
                End If
            Next
            ' Drops the month rows before the items query reuses `db`.
            rsMonths = Nothing
            BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276845554)
        End If

        db = AppSession.GetDatabase()
        ' The items query places the code before the escaped key, matching the main query's order.
        sql = StringResources.GetCachedString(1276329218) & CStr(recordCode) & StringResources.GetCachedString(1277131255) & safeKey & StringResources.GetCachedString(1277132972)
        errorMessage = String.Empty
        ' The return value is not checked here; the header and the loop below both decide from
        ' `rsItems.EOF`.
        db.TBExecutaSql(sql, rsItems, errorMessage, True, String.Empty, False)
        ' The item table header, a run of fixed fragments, is written only when at least one item
        ' row exists, so an empty item list adds no table header.
        If Not rsItems.EOF Then
            BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276329283)
            BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276328684)
            BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276324747)
            BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276324844)
            BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276324814)
            BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276324655)
            BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276324627)
            BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276324723)
            BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276324690)
            BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276324016)
            BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276323994)
            BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276324089)
            BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276324053)
            BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276323888)
            BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276323857)
            BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276680144)
        End If
        sequence = 0
        Dim lineCount As Integer = 0
        ' `subtotal` holds the running sum for the current group of detail rows. It is cleared
        ' whenever a heading row prints it and again after the final flush.
        Dim subtotal As Double = 0
        Do While Not rsItems.EOF
            lineCount = lineCount + 1
            ' Each item row is sorted by a type column. Type 2 is a single full-width line (one
            ' column, left-aligned to 40). Type 1 is a group heading that first flushes the
            ' pending subtotal. Any other value, including blank, is a detail row.
            If Val(rsItems.Value(StringResources.GetCachedString(1277086658))) = 2 Then
                BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276323949) & NORRARA.Formatacao.ImpEsp(rsItems.Value(StringResources.GetCachedString(1276857142)), 40, NORRARA.Formatacao.IEsp.Esquerda, 2) & StringResources.GetCachedString(1276681040)
            ElseIf Val(rsItems.Value(StringResources.GetCachedString(1277086658))) = 1 Then
                ' A subtotal line is printed only when the group's sum is above zero, so groups
                ' summing to zero or less print none. Example: details of 100 and 50 print 150
                ' before the next heading and reset the sum to 0.
                If subtotal > 0 Then
                    errorMessage = String.Empty
                    BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276323926) & NORRARA.Formatacao.Formata_Numeros(subtotal, 2, False, errorMessage) & StringResources.GetCachedString(1276681040)
                    subtotal = 0
                End If
                ' A heading shows two columns, left-aligned to widths 5 and 39, in one row.
                BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276324338) & NORRARA.Formatacao.ImpEsp(rsItems.Value(StringResources.GetCachedString(1276684478)), 5, NORRARA.Formatacao.IEsp.Esquerda, 2) & StringResources.GetCachedString(1276641789) & _
                            NORRARA.Formatacao.ImpEsp(rsItems.Value(StringResources.GetCachedString(1276857142)), 39, NORRARA.Formatacao.IEsp.Esquerda, 2) & StringResources.GetCachedString(1276681040)
            Else
                ' Adds this detail's amount, passed through `ParteInteira`, before rendering. The
                ' sum covers every detail since the last heading, or since the start.
                subtotal = subtotal + NORRARA.Numeros.ParteInteira(rsItems.Value(StringResources.GetCachedString(1276893796)))
                BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276324144) & rsItems.Value(StringResources.GetCachedString(1276684478)) & StringResources.GetCachedString(1276679197)
                ' Three columns share one cell, joined by the same separator fragment twice.
                BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276324121) & rsItems.Value(StringResources.GetCachedString(1276857142)) & StringResources.GetCachedString(1276644595) & rsItems.Value(StringResources.GetCachedString(1276648922)) & StringResources.GetCachedString(1276644595) & rsItems.Value(StringResources.GetCachedString(1277124920)) & StringResources.GetCachedString(1276679197)
                BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276324223) & rsItems.Value(StringResources.GetCachedString(1276842564)) & StringResources.GetCachedString(1276679197)
                BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276324188) & rsItems.Value(StringResources.GetCachedString(1276973522)) & StringResources.GetCachedString(1276679197)
                BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276324188) & rsItems.Value(StringResources.GetCachedString(1276843879)) & StringResources.GetCachedString(1276679197)
                BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276327552) & NORRARA.Formatacao.ImpEsp(rsItems.Value(StringResources.GetCachedString(1276847112)), 10, NORRARA.Formatacao.IEsp.Centro, 2) & StringResources.GetCachedString(1276679197)
                ' This column's decimals come from `AppSession.CurrentState.RoundingDigits`
                ' instead of the fixed 2 used by the neighbouring cells, so its precision follows
                ' the session setting.
                BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276327552) & NORRARA.Formatacao.ImpEsp(rsItems.Value(StringResources.GetCachedString(1276854141)), 12, NORRARA.Formatacao.IEsp.Centro, AppSession.CurrentState.RoundingDigits) & StringResources.GetCachedString(1276679197)
                BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276327552) & NORRARA.Formatacao.ImpEsp(rsItems.Value(StringResources.GetCachedString(1276893796)), 15, NORRARA.Formatacao.IEsp.Centro, 2) & StringResources.GetCachedString(1276679197)
                ' These three amount cells pass through `ParteInteira` before `ImpEsp` (width 15,
                ' centred, 2 decimals).
                BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276327654) & NORRARA.Formatacao.ImpEsp(NORRARA.Numeros.ParteInteira(rsItems.Value(StringResources.GetCachedString(1276842649))), 15, NORRARA.Formatacao.IEsp.Centro, 2) & StringResources.GetCachedString(1276679197)
                BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276327654) & NORRARA.Formatacao.ImpEsp(NORRARA.Numeros.ParteInteira(rsItems.Value(StringResources.GetCachedString(1276842891))), 15, NORRARA.Formatacao.IEsp.Centro, 2) & StringResources.GetCachedString(1276679197)
                BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276327552) & NORRARA.Formatacao.ImpEsp(NORRARA.Numeros.ParteInteira(rsItems.Value(StringResources.GetCachedString(1277124201))), 15, NORRARA.Formatacao.IEsp.Centro, 2) & StringResources.GetCachedString(1276679197)
                ' A flag of 1 fills the last cell with one resource fragment, and any other value
                ' with another.
                BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276328454) & If(Val(rsItems.Value(StringResources.GetCachedString(1277124824))) = 1, StringResources.GetCachedString(1276843576), StringResources.GetCachedString(1276684478)) & StringResources.GetCachedString(1276679197)
                ' Closes the detail row before any extras, so extra sub-rows follow it as separate
                ' rows.
                BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276680144)

                ' When the appendix flag is set, one extra query runs per detail row. It is keyed
                ' by the escaped key, the code and this row's identifying column.
                If AppSession.CurrentState.FeatureFlags.IsAppendixEnabled() Then
                    Dim extrasDb As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
                    Dim extrasSql As String = StringResources.GetCachedString(1276328552) & safeKey & StringResources.GetCachedString(1276327545) & CStr(recordCode) & StringResources.GetCachedString(1276857679) & rsItems.Value(StringResources.GetCachedString(1276684478)) & StringResources.GetCachedString(1276645316) & StringResources.GetCachedString(1276328881)
                    errorMessage = String.Empty
                    ' Extras are read only when the call returns a count above zero. Otherwise
                    ' nothing is appended for this detail.
                    If extrasDb.TBExecutaSql(extrasSql, rsExtras, errorMessage, True, String.Empty, False) > 0 Then
                        Do While Not rsExtras.EOF

                            BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276327856)
                            BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276327908)
                            If Val(rsExtras.Value(StringResources.GetCachedString(1276328851))) <= 0 Then
                                BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276328934)
                            Else
                                BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276328918)
                            End If
                            BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276679197)
                            ' Unlike the item cells, this quantity is formatted with 4 decimals.
                            BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276327552) & NORRARA.Formatacao.ImpEsp(rsExtras.Value(StringResources.GetCachedString(1276847112)), 10, NORRARA.Formatacao.IEsp.Centro, 4) & StringResources.GetCachedString(1276679197)
                            ' For a positive value the cell holds a prefix, `CStr(Val(...))`, a
                            ' separator and a trimmed, uppercased column. A value of "3" with the
                            ' text " abc " gives 3 and ABC.
                            BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276327751) & If(Val(rsExtras.Value(StringResources.GetCachedString(1276328851))) <= 0, String.Empty, StringResources.GetCachedString(1276328710) & CStr(Val(rsExtras.Value(StringResources.GetCachedString(1276328851)))) & StringResources.GetCachedString(1276877337) & UCase(Trim(rsExtras.Value(StringResources.GetCachedString(1276328734))))) & StringResources.GetCachedString(1276679197)
                            BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276680144)

                            rsExtras.MoveNext()
                        Loop
                    End If
                    ' Cleared after each detail's extras, so the next detail's query starts with
                    ' an empty reference.
                    rsExtras = Nothing
                End If
            End If
            ' Advances for every row type, including headings and full-width lines, which keeps
            ' the loop moving through all rows.
            rsItems.MoveNext()
        Loop

        ' Flushes the last group's subtotal, since no later heading exists to print it.
        If subtotal > 0 Then
            errorMessage = String.Empty
            BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276323926) & NORRARA.Formatacao.Formata_Numeros(subtotal, 2, False, errorMessage) & StringResources.GetCachedString(1276681040)
            subtotal = 0
        End If
        ' The totals tables follow. Each data row has five cells, centred in width 15 with 2
        ' decimals, separated by one repeated fragment and preceded by its own label fragment.
        BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276681624)
        BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276328812)
        BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276328069)
        BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276327984)
        BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276328427) & NORRARA.Formatacao.ImpEsp(rsMain.Value(StringResources.GetCachedString(1277123671)), 15, NORRARA.Formatacao.IEsp.Centro, 2) & StringResources.GetCachedString(1276328229) & _
                    NORRARA.Formatacao.ImpEsp(rsMain.Value(StringResources.GetCachedString(1277121432)), 15, NORRARA.Formatacao.IEsp.Centro, 2) & StringResources.GetCachedString(1276328229) & _
                    NORRARA.Formatacao.ImpEsp(rsMain.Value(StringResources.GetCachedString(1277123993)), 15, NORRARA.Formatacao.IEsp.Centro, 2) & StringResources.GetCachedString(1276328229) & _
                    NORRARA.Formatacao.ImpEsp(rsMain.Value(StringResources.GetCachedString(1277121529)), 15, NORRARA.Formatacao.IEsp.Centro, 2) & StringResources.GetCachedString(1276328229) & _
                    NORRARA.Formatacao.ImpEsp(rsMain.Value(StringResources.GetCachedString(1277124022)), 15, NORRARA.Formatacao.IEsp.Centro, 2) & StringResources.GetCachedString(1276681040)
        BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276328218)
        BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276328427) & NORRARA.Formatacao.ImpEsp(rsMain.Value(StringResources.GetCachedString(1277124001)), 15, NORRARA.Formatacao.IEsp.Centro, 2) & StringResources.GetCachedString(1276328229) & _
                    NORRARA.Formatacao.ImpEsp(rsMain.Value(StringResources.GetCachedString(1277121515)), 15, NORRARA.Formatacao.IEsp.Centro, 2) & StringResources.GetCachedString(1276328229) & _
                    NORRARA.Formatacao.ImpEsp(rsMain.Value(StringResources.GetCachedString(1277124078)), 15, NORRARA.Formatacao.IEsp.Centro, 2) & StringResources.GetCachedString(1276328229) & _
                    NORRARA.Formatacao.ImpEsp(rsMain.Value(StringResources.GetCachedString(1277121488)), 15, NORRARA.Formatacao.IEsp.Centro, 2) & StringResources.GetCachedString(1276328229) & _
                    NORRARA.Formatacao.ImpEsp(rsMain.Value(StringResources.GetCachedString(1277123972)), 15, NORRARA.Formatacao.IEsp.Centro, 2) & StringResources.GetCachedString(1276681040)
        BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276331677)
        BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276328427) & NORRARA.Formatacao.ImpEsp(rsMain.Value(StringResources.GetCachedString(1277124034)), 15, NORRARA.Formatacao.IEsp.Centro, 2) & StringResources.GetCachedString(1276328229) & _
                    NORRARA.Formatacao.ImpEsp(rsMain.Value(StringResources.GetCachedString(1277124060)), 15, NORRARA.Formatacao.IEsp.Centro, 2) & StringResources.GetCachedString(1276328229) & _
                    NORRARA.Formatacao.ImpEsp(rsMain.Value(StringResources.GetCachedString(1277123110)), 15, NORRARA.Formatacao.IEsp.Centro, 2) & StringResources.GetCachedString(1276328229) & _
                    NORRARA.Formatacao.ImpEsp(rsMain.Value(StringResources.GetCachedString(1277121326)), 15, NORRARA.Formatacao.IEsp.Centro, 2) & StringResources.GetCachedString(1276328229) & _
                    NORRARA.Formatacao.ImpEsp(rsMain.Value(StringResources.GetCachedString(1277123324)), 15, NORRARA.Formatacao.IEsp.Centro, 2) & StringResources.GetCachedString(1276681040)
        BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276331610)
        ' The last cell of this row closes with a different fragment from the other rows.
        BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276328427) & NORRARA.Formatacao.ImpEsp(rsMain.Value(StringResources.GetCachedString(1277124045)), 15, NORRARA.Formatacao.IEsp.Centro, 2) & StringResources.GetCachedString(1276328229) & _
                    NORRARA.Formatacao.ImpEsp(rsMain.Value(StringResources.GetCachedString(1277123884)), 15, NORRARA.Formatacao.IEsp.Centro, 2) & StringResources.GetCachedString(1276328229) & _
                    NORRARA.Formatacao.ImpEsp(rsMain.Value(StringResources.GetCachedString(1277123124)), 15, NORRARA.Formatacao.IEsp.Centro, 2) & StringResources.GetCachedString(1276328229) & _
                    NORRARA.Formatacao.ImpEsp(rsMain.Value(StringResources.GetCachedString(1277123283)), 15, NORRARA.Formatacao.IEsp.Centro, 2) & StringResources.GetCachedString(1276328229) & _
                    NORRARA.Formatacao.ImpEsp(rsMain.Value(StringResources.GetCachedString(1277121286)), 15, NORRARA.Formatacao.IEsp.Centro, 2) & StringResources.GetCachedString(1276331818)
        BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276681624)
        BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276328812)
        BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276331835)
        BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276331865)
        ' The third cell prints 0 whenever the fourth cell's column, after `ParteInteira`, is at
        ' or below zero, and otherwise prints a separate column. A fourth-column value of 0
        ' therefore forces 0 in the third cell.
        BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276328427) & NORRARA.Formatacao.ImpEsp(rsMain.Value(StringResources.GetCachedString(1277121301)), 15, NORRARA.Formatacao.IEsp.Centro, 2) & StringResources.GetCachedString(1276328229) & _
                    NORRARA.Formatacao.ImpEsp(rsMain.Value(StringResources.GetCachedString(1277121391)), 15, NORRARA.Formatacao.IEsp.Centro, 2) & StringResources.GetCachedString(1276328229) & _
                    NORRARA.Formatacao.ImpEsp(If(NORRARA.Numeros.ParteInteira(rsMain.Value(StringResources.GetCachedString(1277120716))) <= 0, 0, rsMain.Value(StringResources.GetCachedString(1277120765))), 15, NORRARA.Formatacao.IEsp.Centro, 2) & StringResources.GetCachedString(1276328229) & _
                    NORRARA.Formatacao.ImpEsp(rsMain.Value(StringResources.GetCachedString(1277120716)), 15, NORRARA.Formatacao.IEsp.Centro, 2) & StringResources.GetCachedString(1276328229) & _
                    NORRARA.Formatacao.ImpEsp(rsMain.Value(StringResources.GetCachedString(1277120734)), 15, NORRARA.Formatacao.IEsp.Centro, 2) & StringResources.GetCachedString(1276681040)
        BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276331040)
        BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276328427) & NORRARA.Formatacao.ImpEsp(rsMain.Value(StringResources.GetCachedString(1276979173)), 15, NORRARA.Formatacao.IEsp.Centro, 2) & StringResources.GetCachedString(1276328229) & _
                    NORRARA.Formatacao.ImpEsp(rsMain.Value(StringResources.GetCachedString(1277124106)), 15, NORRARA.Formatacao.IEsp.Centro, 2) & StringResources.GetCachedString(1276328229) & _
                    NORRARA.Formatacao.ImpEsp(rsMain.Value(StringResources.GetCachedString(1277086546)), 15, NORRARA.Formatacao.IEsp.Centro, 2) & StringResources.GetCachedString(1276328229) & _
                    NORRARA.Formatacao.ImpEsp(rsMain.Value(StringResources.GetCachedString(1277124122)), 15, NORRARA.Formatacao.IEsp.Centro, 2) & StringResources.GetCachedString(1276328229) & _
                    NORRARA.Formatacao.ImpEsp(rsMain.Value(StringResources.GetCachedString(1277124150)), 15, NORRARA.Formatacao.IEsp.Centro, 2) & StringResources.GetCachedString(1276681040)
        BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276331450)
        ' The fourth and fifth cells are split by a different separator fragment from the rest of
        ' the row.
        BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276328427) & NORRARA.Formatacao.ImpEsp(rsMain.Value(StringResources.GetCachedString(1276852153)), 15, NORRARA.Formatacao.IEsp.Centro, 2) & StringResources.GetCachedString(1276328229) & _
                    NORRARA.Formatacao.ImpEsp(rsMain.Value(StringResources.GetCachedString(1276852194)), 15, NORRARA.Formatacao.IEsp.Centro, 2) & StringResources.GetCachedString(1276328229) & _
                    NORRARA.Formatacao.ImpEsp(rsMain.Value(StringResources.GetCachedString(1277124216)), 15, NORRARA.Formatacao.IEsp.Centro, 2) & StringResources.GetCachedString(1276328229) & _
                    NORRARA.Formatacao.ImpEsp(rsMain.Value(StringResources.GetCachedString(1277124201)), 15, NORRARA.Formatacao.IEsp.Centro, 2) & StringResources.GetCachedString(1276331364) & _
                    NORRARA.Formatacao.ImpEsp(rsMain.Value(StringResources.GetCachedString(1277124178)), 15, NORRARA.Formatacao.IEsp.Centro, 2) & StringResources.GetCachedString(1276681040)
        BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276681624)
        BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276328812)
        BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276326491)
        ' The second party block mirrors the first. It uses `CStr(Val(...))` for the id, and a
        ' flag of 1 chooses `Formata_CPF` while any other value chooses `Formata_CNPJ`, each over
        ' its own set of columns.
        BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276326832) & CStr(Val(rsMain.Value(StringResources.GetCachedString(1276685597)))) & StringResources.GetCachedString(1276644587) & rsMain.Value(StringResources.GetCachedString(1277120961)) & StringResources.GetCachedString(1276641789) & _
                    If(Val(rsMain.Value(StringResources.GetCachedString(1277120924))) = 1, StringResources.GetCachedString(1276325701) & NORRARA.Formatacao.Formata_CPF(rsMain.Value(StringResources.GetCachedString(1277120782))) & StringResources.GetCachedString(1276325030) & rsMain.Value(StringResources.GetCachedString(1277124264)), StringResources.GetCachedString(1276325689) & NORRARA.Formatacao.Formata_CNPJ(rsMain.Value(StringResources.GetCachedString(1277120782))) & StringResources.GetCachedString(1276325659) & rsMain.Value(StringResources.GetCachedString(1277124264))) & _
                    StringResources.GetCachedString(1276679749) & StringResources.GetCachedString(1276324993) & rsMain.Value(StringResources.GetCachedString(1277121011)) & StringResources.GetCachedString(1276679749)
        ' Adds a label from `AccountingRules.BuildCodeLabel`, given the integer form of a column
        ' and `False`, between the address lines and two more columns.
        BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276325091) & rsMain.Value(StringResources.GetCachedString(1277120796)) & StringResources.GetCachedString(1276679749) & _
                    StringResources.GetCachedString(1276324897) & rsMain.Value(StringResources.GetCachedString(1277120886)) & StringResources.GetCachedString(1276324960) & rsMain.Value(StringResources.GetCachedString(1277120842)) & _
                    StringResources.GetCachedString(1276679749) & StringResources.GetCachedString(1276326809) & AccountingRules.BuildCodeLabel(CInt(Val(rsMain.Value(StringResources.GetCachedString(1277120983)))), False) & _
                    StringResources.GetCachedString(1276679749) & StringResources.GetCachedString(1276326848) & rsMain.Value(StringResources.GetCachedString(1277120814)) & StringResources.GetCachedString(1276326693) & rsMain.Value(StringResources.GetCachedString(1277131095)) & StringResources.GetCachedString(1276679749)

        ' Two lines of further `rsMain` columns, each wrapped between resource fragments and
        ' closed with the line-break fragment.
        BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276326670) & rsMain.Value(StringResources.GetCachedString(1277124286)) & StringResources.GetCachedString(1276326770) & rsMain.Value(StringResources.GetCachedString(1277124129)) & _
                    StringResources.GetCachedString(1276326737) & rsMain.Value(StringResources.GetCachedString(1277124233)) & _
                    StringResources.GetCachedString(1276679749) & StringResources.GetCachedString(1276326071) & rsMain.Value(StringResources.GetCachedString(1277124248)) & _
                    StringResources.GetCachedString(1276326044) & rsMain.Value(StringResources.GetCachedString(1277124291)) & StringResources.GetCachedString(1276326085) & rsMain.Value(StringResources.GetCachedString(1277124307)) & StringResources.GetCachedString(1276679749)

        BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276845554)

        ' The first notes section is written only when the column is non-blank after `Trim`, so
        ' text made only of spaces counts as empty.
        If Trim(rsMain.Value(StringResources.GetCachedString(1277100764))) <> String.Empty Then
            notes = StringResources.GetCachedString(1276325993) & rsMain.Value(StringResources.GetCachedString(1277100764)) & StringResources.GetCachedString(1276679749)
            notes = notes & StringResources.GetCachedString(1276325937)
        Else
            notes = String.Empty
        End If
        ' This column is compared to empty without `Trim`. A value made only of spaces is still
        ' appended, followed by a line break.
        notes = notes & StringResources.GetCachedString(1276326012) & If(rsMain.Value(StringResources.GetCachedString(1276979151)) = String.Empty, String.Empty, rsMain.Value(StringResources.GetCachedString(1276979151)) & StringResources.GetCachedString(1276679749))
        notes = notes & StringResources.GetCachedString(1276325982) & rsMain.Value(StringResources.GetCachedString(1276644303))
        notes = notes & StringResources.GetCachedString(1276325937)
        BuildHtmlReport = BuildHtmlReport & StringResources.GetCachedString(1276679749) & notes

        ' Replaces the accumulated body with the paginated document that `GeraHtmlPaginadoDoc`
        ' builds around it, using fixed arguments 8 and 0 and two resource fragments. Anything
        ' appended after this call would fall outside the wrapper.
        BuildHtmlReport = NORRARA.XHtml.GeraHtmlPaginadoDoc(StringResources.GetCachedString(1276331357), BuildHtmlReport, 8, 0, String.Empty, String.Empty, String.Empty, StringResources.GetCachedString(1276679601), StringResources.GetCachedString(1276679558), False, False, False, False, String.Empty)
        ' Releases the two remaining recordsets; the return value is already set, so this order
        ' does not affect the result.
        rsItems = Nothing
        rsMain = Nothing
    End Function

End Class
