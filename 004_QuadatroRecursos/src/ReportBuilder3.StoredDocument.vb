' Builds one HTML report for a stored document chosen by type, number and sequence, and returns it
' as a paginated page, or an empty string when the header query finds nothing. One header
' recordset feeds most of the page. An items recordset drives the body, and each regular item
' triggers its own details query. Everything is appended in order to one growing `html` string.
' The `subtotal` running total is carried across item rows and flushed at group boundaries and
' after the last row. `EncodeText` turns null-like values into empty text and HTML-encodes the
' rest before they are inserted.
Imports Microsoft.VisualBasic.CompilerServices

Partial Public NotInheritable Class ReportBuilder3
    ''' <summary>
    ''' Queries run strictly in order: header, then items, then one details query per regular item.
    ''' The header recordset stays open for the whole method, because the totals and footer blocks
    ''' near the end read from it again.
    ''' </summary>
    Public Function BuildHtmlReport(ByVal documentType As String, ByVal documentNumber As Integer, ByVal documentSequence As Integer) As String
        Dim header As NORRARA.Dados.Recordset = Nothing
        Dim items As NORRARA.Dados.Recordset = Nothing
        Dim index As Integer
        Dim details As NORRARA.Dados.Recordset = Nothing
        ' The header query uses this connection. The items and details queries each obtain their
        ' own object from `AppSession.GetDatabase`.
        Dim db As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        Dim sql As String

        Dim html As String
        Dim footer As String
        Dim subtotal As Double
        Dim errorText As String
        Dim formattedLine As String
        Dim result As String
        Dim itemCount As Integer
        Dim code As Integer
        Dim flagged As Boolean
        Dim maxSlots As Integer

        errorText = String.Empty
        ' The document type has every single quote doubled before it is spliced into the SQL, so a
        ' value such as O'B becomes O''B. Number and sequence are integers and are appended with
        ' `ToString`.
        sql = StringResources.GetCachedString(1276321911) + documentNumber.ToString + StringResources.GetCachedString(1276322060) + Replace(documentType, "'", "''") + StringResources.GetCachedString(1276322174) + documentSequence.ToString
        ' A return of zero or less from `TBExecutaSql` ends the method with an empty string, and
        ' no HTML or later query is produced. Callers can test for an empty result to detect a
        ' missing document.
        If db.TBExecutaSql(sql, header, errorText, True, String.Empty, False) <= 0 Then
            result = String.Empty
            Return result
        End If

        ' True only when the column's integer value is exactly 1. This one flag later picks
        ' between two strings, once for the address block and again for the totals caption.
        flagged = (header.ValueInteger(StringResources.GetCachedString(1277153649)) = 1)

        Replace(NORRARA.Numeros.Numero_Extenso(NORRARA.Formatacao.ImpEsp(CStr(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {header.Value(StringResources.GetCachedString(1277124178))}, Nothing, Nothing, Nothing)), 10, 1, 2), 2, 80, True, String.Empty), StringResources.GetCachedString(1276644135), String.Empty)

        ' The page starts from the block returned by `ReportHelper.BuildAddressBlock`. Its first
        ' argument is one of two cached strings, chosen by `flagged`, joined to a fixed suffix.
        html = ReportHelper.BuildAddressBlock(If(flagged, StringResources.GetCachedString(1276325551), StringResources.GetCachedString(1276937240)) & StringResources.GetCachedString(1276325516), True, False, True, True, False, True, False, String.Empty)

        'Cabeçalho
        html += StringResources.GetCachedString(1276325569)
        ' Each header line is closed by the same cached terminator string, which recurs throughout
        ' the method.
        html += StringResources.GetCachedString(1276325379) + documentNumber.ToString + StringResources.GetCachedString(1276679749)
        html += StringResources.GetCachedString(1276325475) + NORRARA.Formatacao.ImpEsp(CStr(header.Value(StringResources.GetCachedString(1276822729))), 10, 3, 2) + StringResources.GetCachedString(1276679749)
        ' `Val` returns 0 for empty or non-numeric text, so "", "abc" and "0" all select the first
        ' string. Only a value that parses to a non-zero number selects the second.
        html += StringResources.GetCachedString(1276325445) + If(Val(header.Value(StringResources.GetCachedString(1276966801))) = 0, StringResources.GetCachedString(1277092327), StringResources.GetCachedString(1276989742)) + StringResources.GetCachedString(1276679749)
        ' The mask is a prefix plus one "@" per character after the first, so an 8-character value
        ' gets 7 "@" marks. An empty value gets no "@" marks.
        formattedLine = NORRARA.Formatacao.ImpEsp(NORRARA.Formatacao.FormatEx(CStr(header.Value(StringResources.GetCachedString(1276712464))), StringResources.GetCachedString(1276325801) + New String("@"c, Math.Max(0, Len(header.Value(StringResources.GetCachedString(1276712464))) - 1)), False, True, False, False), 5, 0, 2)
        ' The formatted value from the line above is framed by cached strings, followed by the
        ' encoded text of another header column.
        formattedLine = StringResources.GetCachedString(1276325814) & formattedLine & StringResources.GetCachedString(1276645201) & EncodeText(header.Value(StringResources.GetCachedString(1276325777)))
        html += formattedLine + StringResources.GetCachedString(1276679749)
        html += StringResources.GetCachedString(1276325856)
        ' `CStr(Val(...))` normalizes the leading number, so "007" prints as "7". When the type
        ' column parses to 1, the identifier goes through `Formata_CPF` with one label. Any other
        ' value, including 0 or text, uses `Formata_CNPJ` with another label.
        html &= StringResources.GetCachedString(1276325850) & CStr(Val(header.Value(StringResources.GetCachedString(1276685264)))) & StringResources.GetCachedString(1276645201) & EncodeText(header.Value(StringResources.GetCachedString(1276853852))) & StringResources.GetCachedString(1276641789) &
            If(Val(header.Value(StringResources.GetCachedString(1276682126))) = 1,
               StringResources.GetCachedString(1276325701) & EncodeText(NORRARA.Formatacao.Formata_CPF(CStr(header.Value(StringResources.GetCachedString(1276679439))))) & StringResources.GetCachedString(1276325030) & EncodeText(header.Value(StringResources.GetCachedString(1276679450))),
               StringResources.GetCachedString(1276325689) & EncodeText(NORRARA.Formatacao.Formata_CNPJ(CStr(header.Value(StringResources.GetCachedString(1276679439))))) & StringResources.GetCachedString(1276325659) & EncodeText(header.Value(StringResources.GetCachedString(1276679450)))) &
            StringResources.GetCachedString(1276679749) & StringResources.GetCachedString(1276324993) & EncodeText(header.Value(StringResources.GetCachedString(1276679521))) & StringResources.GetCachedString(1276679749)
        ' Address lines are encoded text. The postal code goes through `Formata_CEP` with False,
        ' and the same formatted postal code is reused in the optional block below.
        html &= StringResources.GetCachedString(1276325091) & EncodeText(header.Value(StringResources.GetCachedString(1277120619))) & StringResources.GetCachedString(1276679749) &
            StringResources.GetCachedString(1276325057) & EncodeText(header.Value(StringResources.GetCachedString(1276647899))) & StringResources.GetCachedString(1276679749) &
            StringResources.GetCachedString(1276324897) & EncodeText(header.Value(StringResources.GetCachedString(1276647716))) &
            StringResources.GetCachedString(1276324864) & EncodeText(NORRARA.Formatacao.Formata_CEP(CStr(header.Value(StringResources.GetCachedString(1276647729))), False)) &
            StringResources.GetCachedString(1276324960) & EncodeText(header.Value(StringResources.GetCachedString(1276647743))) & StringResources.GetCachedString(1276679749)
        html += StringResources.GetCachedString(1276324931)
        ' `CInt` rounds the parsed value to the nearest integer, with halves going to the even
        ' neighbour. For example, "12.5" becomes 12 and "13.5" becomes 14. The resulting code
        ' prefixes every slot entry in the loop below.
        code = CInt(Val(header.Value(StringResources.GetCachedString(1276647699))))
        ' Hard upper bound for the slot loop. A header count above 36 still produces only 36
        ' slots.
        maxSlots = 36
        ' The whole slot section, including its opening and closing strings, is emitted only when
        ' this column parses to exactly 1.
        If Val(header.Value(StringResources.GetCachedString(1277120557))) = 1 Then
            html += StringResources.GetCachedString(1276324940)
            html += StringResources.GetCachedString(1276325324)
            html += StringResources.GetCachedString(1276325170)
            ' The third value is fetched through a late-bound call on `Strings`, resolved by name
            ' at run time. The `Nothing` first argument makes it a shared-method call on that
            ' type.
            html &= StringResources.GetCachedString(1276325137) & EncodeText(NORRARA.Formatacao.Formata_CEP(CStr(header.Value(StringResources.GetCachedString(1276647729))), False)) & StringResources.GetCachedString(1276641789) &
                EncodeText(header.Value(StringResources.GetCachedString(1276647716))) & StringResources.GetCachedString(1276641789) &
                EncodeText(NewLateBinding.LateGet(Nothing, GetType(Strings), StringResources.GetCachedString(1276840543), New Object() {header.Value(StringResources.GetCachedString(1276647743))}, Nothing, Nothing, Nothing)) &
                StringResources.GetCachedString(1276679749)
            html += StringResources.GetCachedString(1276325245)
            ' Each slot's columns are named by appending the index to a base name, for example
            ' base + "7". A slot is printed only while the index does not exceed the header's
            ' count column. With a count of 5, slots 1 to 5 print; with 0, only the section's
            ' opening and closing strings appear.
            For index = 1 To maxSlots
                If index <= Val(header.Value(StringResources.GetCachedString(1277124328))) Then
                    html += StringResources.GetCachedString(1276325206)
                    ' The entry joins the formatted code with either the slot index or 0. The
                    ' index is replaced by 0 when that slot's value column parses to 0. For
                    ' example, slot 4 with a value of 0 shows 0 instead of 4.
                    html += NORRARA.Formatacao.ImpEsp(NORRARA.Formatacao.FormatEx(CStr(code), StringResources.GetCachedString(1277054351), False, True, False, False) + StringResources.GetCachedString(1276641573) + NORRARA.Formatacao.FormatEx(CStr(If(Val(header.Value(StringResources.GetCachedString(1276729062) + index.ToString)) = 0, 0, index)), StringResources.GetCachedString(1276676991), False, True, False, False), 10, 0, 2)
                    html += StringResources.GetCachedString(1276641789) + NORRARA.Formatacao.ImpEsp(CStr(header.Value(StringResources.GetCachedString(1276728960) + index.ToString)), 10, 3, 2)
                    html += StringResources.GetCachedString(1276641789) + NORRARA.Formatacao.FormatEx(CStr(header.Value(StringResources.GetCachedString(1276729062) + index.ToString)), StringResources.GetCachedString(1276324517), False, True, False, False)
                    html += StringResources.GetCachedString(1276679197)
                    ' Emitted slots always run consecutively from 1, so this string falls after
                    ' every third one. With a count of 7, it appears after slots 3 and 6 but not
                    ' after 7.
                    If index Mod 3 = 0 Then
                        html += StringResources.GetCachedString(1276845538)
                    End If
                End If
            Next
            html += StringResources.GetCachedString(1276845554)
        End If

        Dim itemsDb As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        Dim itemsSql As String
        ' Same quote doubling as the header query. The item query adds the sequence and a cached
        ' suffix.
        itemsSql = StringResources.GetCachedString(1276324538) + documentNumber.ToString + StringResources.GetCachedString(1277131255) + Replace(documentType, "'", "''")

        itemsSql += StringResources.GetCachedString(1276324556)
        itemsSql += documentSequence.ToString
        itemsSql += StringResources.GetCachedString(1277108371)
        errorText = String.Empty
        ' From here the code reads only `items.EOF`. The count returned by `TBExecutaSql` is not
        ' consulted.
        itemsDb.TBExecutaSql(itemsSql, items, errorText, True, String.Empty, False)
        ' The column-heading strings are emitted only when at least one item row exists. An empty
        ' item set gets no table heading, although the closing and totals strings below are still
        ' appended.
        If items.EOF = False Then
            html += StringResources.GetCachedString(1276324388)
            html += StringResources.GetCachedString(1276324442)
            html += StringResources.GetCachedString(1276324747)
            html += StringResources.GetCachedString(1276324844)
            html += StringResources.GetCachedString(1276324814)
            html += StringResources.GetCachedString(1276324655)
            html += StringResources.GetCachedString(1276324627)
            html += StringResources.GetCachedString(1276324723)
            html += StringResources.GetCachedString(1276324690)
            html += StringResources.GetCachedString(1276324016)
            html += StringResources.GetCachedString(1276323994)
            html += StringResources.GetCachedString(1276324089)
            html += StringResources.GetCachedString(1276324053)
            html += StringResources.GetCachedString(1276323888)
            html += StringResources.GetCachedString(1276323857)
            html += StringResources.GetCachedString(1276680144)
        End If
        ' `code` is zeroed here and not used again. `subtotal` starts at 0 so that the first group
        ' heading prints no subtotal.
        code = 0
        itemCount = 0
        subtotal = 0
        Do While items.EOF = False
            itemCount += 1
            ' The row kind comes from `Val` of one column. A value of 2 is a single text line
            ' padded to 40. A value of 1 starts a new group. Any other value, including 0 or text,
            ' is a regular item row.
            If Val(items.Value(StringResources.GetCachedString(1277086658))) = 2 Then
                html += StringResources.GetCachedString(1276323949)
                html += NORRARA.Formatacao.ImpEsp(EncodeText(items.Value(StringResources.GetCachedString(1276857142))), 40, 0, 2)
                html += StringResources.GetCachedString(1276681040)
            ElseIf Val(items.Value(StringResources.GetCachedString(1277086658))) = 1 Then
                ' Before a group heading, any pending subtotal is printed with two decimals via
                ' `Formata_Numeros` and then reset. For example, items of 10.00 and 5.50 print
                ' 15.50 at the next heading. A running total of zero or less prints nothing.
                If subtotal > 0 Then
                    html += StringResources.GetCachedString(1276323926)
                    html += NORRARA.Formatacao.Formata_Numeros(subtotal, 2, False)
                    html += StringResources.GetCachedString(1276681040)

                    subtotal = 0
                End If
                html += StringResources.GetCachedString(1276324338)
                html += NORRARA.Formatacao.ImpEsp(EncodeText(items.Value(StringResources.GetCachedString(1276684478))), 5, 0, 2)
                html += StringResources.GetCachedString(1276641789) + NORRARA.Formatacao.ImpEsp(EncodeText(items.Value(StringResources.GetCachedString(1276857142))), 39, 0, 2)
                html += StringResources.GetCachedString(1276681040)
            Else
                ' The value column is converted by a late-bound `NORRARA.Numeros` method resolved
                ' by name. This is the same method used for the header total and the three columns
                ' further down. The result is added to the group's running subtotal.
                subtotal += NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {items.Value(StringResources.GetCachedString(1276893796))}, Nothing, Nothing, Nothing)
                html &= StringResources.GetCachedString(1276324144) & EncodeText(items.Value(StringResources.GetCachedString(1276684478))) & StringResources.GetCachedString(1276679197)
                html &= StringResources.GetCachedString(1276324121) & EncodeText(items.Value(StringResources.GetCachedString(1276857142))) & StringResources.GetCachedString(1276644595) & EncodeText(items.Value(StringResources.GetCachedString(1276648922))) & StringResources.GetCachedString(1276679197)
                html &= StringResources.GetCachedString(1276324223) & EncodeText(items.Value(StringResources.GetCachedString(1276842564))) & StringResources.GetCachedString(1276679197)
                html &= StringResources.GetCachedString(1276324188) & EncodeText(items.Value(StringResources.GetCachedString(1276973522))) & StringResources.GetCachedString(1276679197)
                html &= StringResources.GetCachedString(1276324188) & EncodeText(items.Value(StringResources.GetCachedString(1276843879))) & StringResources.GetCachedString(1276679197)
                ' The first three numeric columns are padded from `CStr` of the raw value. The
                ' next three are first passed through the same late-bound `NORRARA.Numeros`
                ' conversion used for the subtotal.
                html += StringResources.GetCachedString(1276327552) + NORRARA.Formatacao.ImpEsp(CStr(items.Value(StringResources.GetCachedString(1276847112))), 10, 1, 4) + StringResources.GetCachedString(1276679197)
                html += StringResources.GetCachedString(1276327552) + NORRARA.Formatacao.ImpEsp(CStr(items.Value(StringResources.GetCachedString(1276854141))), 12, 1, 4) + StringResources.GetCachedString(1276679197)
                html += StringResources.GetCachedString(1276327552) + NORRARA.Formatacao.ImpEsp(CStr(items.Value(StringResources.GetCachedString(1276893796))), 15, 1, 2) + StringResources.GetCachedString(1276679197)
                html += StringResources.GetCachedString(1276327654) + NORRARA.Formatacao.ImpEsp(CStr(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {items.Value(StringResources.GetCachedString(1276842649))}, Nothing, Nothing, Nothing)), 15, 1, 2) + StringResources.GetCachedString(1276679197)
                html += StringResources.GetCachedString(1276327654) + NORRARA.Formatacao.ImpEsp(CStr(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {items.Value(StringResources.GetCachedString(1276842891))}, Nothing, Nothing, Nothing)), 15, 1, 2) + StringResources.GetCachedString(1276679197)
                html += StringResources.GetCachedString(1276327552) + NORRARA.Formatacao.ImpEsp(CStr(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {items.Value(StringResources.GetCachedString(1277124201))}, Nothing, Nothing, Nothing)), 15, 1, 2) + StringResources.GetCachedString(1276679197)
                ' A column parsing to 1 selects one cached string. Any other value selects the
                ' other.
                html += StringResources.GetCachedString(1276327627) + If(Val(items.Value(StringResources.GetCachedString(1277124824))) = 1, StringResources.GetCachedString(1276843576), StringResources.GetCachedString(1276684478)) + StringResources.GetCachedString(1276679197)

                html += StringResources.GetCachedString(1276680144)

                ' A details query runs for each regular item, never for text or group rows. It is
                ' keyed by the quote-doubled type, the document number and the item's own column
                ' value.
                Dim detailDb As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
                Dim detailSql As String
                detailSql = StringResources.GetCachedString(1276327468) & Replace(documentType, "'", "''") & StringResources.GetCachedString(1276327545) & documentNumber.ToString & StringResources.GetCachedString(1276857679) & items.Value(StringResources.GetCachedString(1276684478)) & StringResources.GetCachedString(1276645316) & StringResources.GetCachedString(1276327507)
                errorText = String.Empty
                ' Detail rows are written only when `TBExecutaSql` reports more than zero. Each
                ' detail row becomes one extra table row under its item.
                If detailDb.TBExecutaSql(detailSql, details, errorText, True, String.Empty, False) > 0 Then
                    Do While details.EOF = False
                        html += StringResources.GetCachedString(1276327856) + StringResources.GetCachedString(1276327908)
                        ' A quantity-like column at zero or below selects one marker. A positive
                        ' value selects the other.
                        If Val(details.Value(StringResources.GetCachedString(1276327889))) <= 0 Then
                            html += StringResources.GetCachedString(1276327723)
                        Else
                            html += StringResources.GetCachedString(1276327701)
                        End If
                        html += StringResources.GetCachedString(1276679197)
                        html += StringResources.GetCachedString(1276327552) + NORRARA.Formatacao.ImpEsp(CStr(details.Value(StringResources.GetCachedString(1276847112))), 10, 1, 4) + StringResources.GetCachedString(1276679197)
                        ' For a positive value, the cell shows `CStr(Val(...))` followed by text
                        ' that is trimmed, then upper-cased, then encoded, so "  ab " becomes
                        ' "AB". For zero or less the cell stays empty.
                        html += StringResources.GetCachedString(1276327751) + If(Val(details.Value(StringResources.GetCachedString(1276327889))) <= 0, String.Empty, StringResources.GetCachedString(1276327088) + CStr(Val(details.Value(StringResources.GetCachedString(1276327889)))) + StringResources.GetCachedString(1276877337) + EncodeText(UCase(Trim(CStr(details.Value(StringResources.GetCachedString(1276327051))))))) + StringResources.GetCachedString(1276679197)
                        html += StringResources.GetCachedString(1276680144)
                        details.MoveNext()
                    Loop
                End If
                ' The reference is cleared after each item, and the next regular row fills
                ' `details` again through its own query.
                details = Nothing
            End If

            items.MoveNext()
        Loop
        ' The last group has no following heading to trigger its subtotal. Without this flush
        ' after the loop, the final group's total would never appear.
        If subtotal > 0 Then
            html += StringResources.GetCachedString(1276323926)
            html += NORRARA.Formatacao.Formata_Numeros(subtotal, 2, False)
            html += StringResources.GetCachedString(1276681040)

            subtotal = 0
        End If

        html += StringResources.GetCachedString(1276681624)
        html += StringResources.GetCachedString(1276327068)
        html += StringResources.GetCachedString(1276326974)
        ' The same `flagged` choice as the opening block picks the caption for the totals row.
        html += StringResources.GetCachedString(1276326981) + If(flagged, StringResources.GetCachedString(1276327258), StringResources.GetCachedString(1276327238)) + StringResources.GetCachedString(1276681040)
        ' The totals row pads eleven header values with the same `ImpEsp` arguments. Ten are
        ' followed by a shared separator and the last by a different string. The final value is
        ' the same column read for the total near the top of the method.
        html += StringResources.GetCachedString(1276326575) + NORRARA.Formatacao.ImpEsp(CStr(header.Value(StringResources.GetCachedString(1276979173))), 15, 1, 2) +
            StringResources.GetCachedString(1276326625) + NORRARA.Formatacao.ImpEsp(CStr(header.Value(StringResources.GetCachedString(1277124106))), 15, 1, 2) +
            StringResources.GetCachedString(1276326625) + NORRARA.Formatacao.ImpEsp(CStr(header.Value(StringResources.GetCachedString(1277086546))), 15, 1, 2) +
            StringResources.GetCachedString(1276326625) + NORRARA.Formatacao.ImpEsp(CStr(header.Value(StringResources.GetCachedString(1277124122))), 15, 1, 2) +
            StringResources.GetCachedString(1276326625) + NORRARA.Formatacao.ImpEsp(CStr(header.Value(StringResources.GetCachedString(1277124150))), 15, 1, 2) +
            StringResources.GetCachedString(1276326625) + NORRARA.Formatacao.ImpEsp(CStr(header.Value(StringResources.GetCachedString(1277120734))), 15, 1, 2) +
            StringResources.GetCachedString(1276326625) + NORRARA.Formatacao.ImpEsp(CStr(header.Value(StringResources.GetCachedString(1276852153))), 15, 1, 2) +
            StringResources.GetCachedString(1276326625) + NORRARA.Formatacao.ImpEsp(CStr(header.Value(StringResources.GetCachedString(1276852194))), 15, 1, 2) +
            StringResources.GetCachedString(1276326625) + NORRARA.Formatacao.ImpEsp(CStr(header.Value(StringResources.GetCachedString(1277124216))), 15, 1, 2) +
            StringResources.GetCachedString(1276326625) + NORRARA.Formatacao.ImpEsp(CStr(header.Value(StringResources.GetCachedString(1277124201))), 15, 1, 2) +
            StringResources.GetCachedString(1276326606) + NORRARA.Formatacao.ImpEsp(CStr(header.Value(StringResources.GetCachedString(1277124178))), 15, 1, 2) +
            StringResources.GetCachedString(1276681040)
        html += StringResources.GetCachedString(1276681624)
        html += StringResources.GetCachedString(1276325569)
        html += StringResources.GetCachedString(1276326463)
        html += StringResources.GetCachedString(1276326491)
        ' The second party block mirrors the first one, using different header columns. The same
        ' rule applies: parsing to 1 selects `Formata_CPF` and its label, and anything else
        ' selects `Formata_CNPJ`.
        html &= StringResources.GetCachedString(1276326832) & CStr(Val(header.Value(StringResources.GetCachedString(1276685597)))) & StringResources.GetCachedString(1276644587) & EncodeText(header.Value(StringResources.GetCachedString(1277120961))) & StringResources.GetCachedString(1276641789) &
            If(Val(header.Value(StringResources.GetCachedString(1277120924))) = 1,
               StringResources.GetCachedString(1276325701) & EncodeText(NORRARA.Formatacao.Formata_CPF(CStr(header.Value(StringResources.GetCachedString(1277120782))))) & StringResources.GetCachedString(1276325030) & EncodeText(header.Value(StringResources.GetCachedString(1277124264))),
               StringResources.GetCachedString(1276325689) & EncodeText(NORRARA.Formatacao.Formata_CNPJ(CStr(header.Value(StringResources.GetCachedString(1277120782))))) & StringResources.GetCachedString(1276325659) & EncodeText(header.Value(StringResources.GetCachedString(1277124264)))) &
            StringResources.GetCachedString(1276679749) & StringResources.GetCachedString(1276324993) & EncodeText(header.Value(StringResources.GetCachedString(1277121011))) & StringResources.GetCachedString(1276679749)
        ' The numeric column is parsed with `Val`, rounded by `CInt`, and handed to
        ' `AccountingRules.BuildCodeLabel` with False. The label it returns is inserted without
        ' passing through `EncodeText`.
        html &= StringResources.GetCachedString(1276325091) & EncodeText(header.Value(StringResources.GetCachedString(1277120796))) & StringResources.GetCachedString(1276679749) &
            StringResources.GetCachedString(1276324897) & EncodeText(header.Value(StringResources.GetCachedString(1277120886))) &
            StringResources.GetCachedString(1276324960) & EncodeText(header.Value(StringResources.GetCachedString(1277120842))) & StringResources.GetCachedString(1276679749) &
            StringResources.GetCachedString(1276326809) & AccountingRules.BuildCodeLabel(CInt(Val(header.Value(StringResources.GetCachedString(1277120983)))), False) & StringResources.GetCachedString(1276679749) &
            StringResources.GetCachedString(1276326848) & EncodeText(header.Value(StringResources.GetCachedString(1277120814))) &
            StringResources.GetCachedString(1276326693) & EncodeText(header.Value(StringResources.GetCachedString(1277131095))) & StringResources.GetCachedString(1276679749)
        html &= StringResources.GetCachedString(1276326670) & EncodeText(header.Value(StringResources.GetCachedString(1277124286))) &
            StringResources.GetCachedString(1276326770) & EncodeText(header.Value(StringResources.GetCachedString(1277124129))) &
            StringResources.GetCachedString(1276326737) & EncodeText(header.Value(StringResources.GetCachedString(1277124233))) & StringResources.GetCachedString(1276679749) &
            StringResources.GetCachedString(1276326071) & EncodeText(header.Value(StringResources.GetCachedString(1277124248))) &
            StringResources.GetCachedString(1276326044) & EncodeText(header.Value(StringResources.GetCachedString(1277124291))) &
            StringResources.GetCachedString(1276326085) & EncodeText(header.Value(StringResources.GetCachedString(1277124307))) & StringResources.GetCachedString(1276679749)
        html += StringResources.GetCachedString(1276325937)
        ' The lead footer line is added only when the trimmed column is non-empty, so a value of
        ' only spaces counts as absent.
        If Trim(CStr(header.Value(StringResources.GetCachedString(1277100764)))) <> String.Empty Then
            footer = StringResources.GetCachedString(1276325993) & EncodeText(header.Value(StringResources.GetCachedString(1277100764))) & StringResources.GetCachedString(1276679749)
            footer += StringResources.GetCachedString(1276325937)
        Else
            footer = String.Empty
        End If

        ' When the column equals the empty string, the label is followed by nothing. Otherwise it
        ' is followed by the encoded value and the usual line terminator.
        footer &= StringResources.GetCachedString(1276326012) & If(header.Value(StringResources.GetCachedString(1276979151)) = String.Empty, String.Empty, EncodeText(header.Value(StringResources.GetCachedString(1276979151))) & StringResources.GetCachedString(1276679749))
        footer &= StringResources.GetCachedString(1276325982) & EncodeText(header.Value(StringResources.GetCachedString(1276644303)))
        html += footer
        html += StringResources.GetCachedString(1276326335)

        ' The assembled body is passed to `NORRARA.XHtml.GeraHtmlPaginadoDoc` with fixed
        ' arguments. Whatever that call returns becomes the method's result.
        result = NORRARA.XHtml.GeraHtmlPaginadoDoc(StringResources.GetCachedString(1276326302), html, 8, 0, String.Empty, String.Empty, String.Empty, StringResources.GetCachedString(1276679601), StringResources.GetCachedString(1276679558), False, False, False, False, String.Empty)
        items = Nothing
        header = Nothing
        Return result
    End Function

    ''' <summary>
    ''' The null and `DBNull` test must come before `CStr`, because `CStr` raises an exception on
    ''' `DBNull`. Any other value is converted to text and run through `WebUtility.HtmlEncode`, so
    ''' "&lt;b&gt;&amp;" becomes "&amp;lt;b&amp;gt;&amp;amp;".
    ''' </summary>
    Private Shared Function EncodeText(ByVal value As Object) As String
        If value Is Nothing OrElse TypeOf value Is DBNull Then
            Return String.Empty
        End If
        Return System.Net.WebUtility.HtmlEncode(CStr(value))
    End Function
End Class
