''' <summary>
''' Builds fixed-width invoice text for dot-matrix printers. Layout relies on column counts, so
''' changing a Space() count or an ImpEsp width moves every later field on that line.
''' </summary>
Public NotInheritable Class ReceiptPrinter
    ''' <summary>
    ''' Escape sequences for the default printer, loaded once per instance.
    ''' </summary>
    Private printerCodes As NORRARA.Impressao.TextPrinterEsc

    ''' <summary>
    ''' printerCodes is set only here and is read only inside branches where useControlCodes is
    ''' True. A caller that always passes False therefore gets text with no printer codes at all,
    ''' though the codes are still loaded each time an instance is built.
    ''' </summary>
    Public Sub New()
        ' The printer is read at construction time. An instance keeps the codes of whatever
        ' printer was the default then, even if the default changes later.
        printerCodes = New NORRARA.Impressao.TextPrinterEsc(ReportHelper.LoadTextPrintDefault(AppSession.DefaultPrinter.DeviceName, True))
    End Sub

    'imprime Nota Fiscal Padrao
    Public Function BuildReceipt(ByVal documentKey As String, ByVal documentNumber As Double, ByVal useControlCodes As Boolean) As String
        ' dataRow stays Nothing until TBExecutaSql returns the invoice row. Every read of dataRow
        ' comes after the row-count check below, so a lookup that finds nothing never touches it.
        Dim dataRow As NORRARA.Dados.Recordset = Nothing
        ' addressRow is read only inside the branch where the operation-address query reported
        ' rows. The other branch prints from dataRow instead.
        Dim addressRow As NORRARA.Dados.Recordset = Nothing
        ' A second handle is fetched later for the address query. dataRow is still read after that
        ' query runs, in the fallback branch of the address block.
        Dim db As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        ' Embedded apostrophes in documentKey are doubled so the key stays inside its SQL string
        ' literal. documentNumber goes through ValExStr rather than CStr alone, so it follows that
        ' routine's number format.
        Dim sql As String = StringResources.GetCachedString(1276602260) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276858089), EnderecoService.TipoEntidade.tb_com_sttnat, EnderecoService.TipoRegistro.numero) & StringResources.GetCachedString(1276601458) & NORRARA.Numeros.ValExStr(CStr(documentNumber), True) & StringResources.GetCachedString(1276874068) & Replace(documentKey, "'", "''") & StringResources.GetCachedString(1276645316)
        ' errorMessage is handed to TBExecutaSql, but this method never reads it back. A failed
        ' query shows only as the empty return below, and the variable is reset before the address
        ' query reuses it.
        Dim errorMessage As String = String.Empty
        ' TBExecutaSql reports a row count. Zero or a negative result ends the method here, before
        ' any control codes are written.
        If Not db.TBExecutaSql(sql, dataRow, errorMessage) > 0 Then Return String.Empty
        ' Only a value that Val reads as exactly 1 sets the flag. Empty, text or any other number
        ' leaves the 50-column field blank.
        Dim isFlagged As Boolean = Val(dataRow.Value(StringResources.GetCachedString(1276503009))) = 1
        ' Without control codes output starts empty, so the first text returned is the cached
        ' string appended next.
        Dim output As String = String.Empty
        ' This opening sequence is written only when control codes are requested. The matching
        ' reset is prepended at the end.
        If useControlCodes Then output = printerCodes.DesExpandido & printerCodes.Compactado & printerCodes.LinhaMenor
        ' The same cached string also ends the amount line and opens the name block after the
        ' message rows. It marks the section boundaries, while single lines end with the separator
        ' string that Split uses further down.
        output &= StringResources.GetCachedString(1276644990)
        ' The flag text fills 50 columns, followed by 30 spaces, so the date always starts after
        ' 50 + 30 = 80 columns, whether or not the flag text is present.
        output &= NORRARA.Formatacao.ImpEsp(If(isFlagged, StringResources.GetCachedString(1276601643), String.Empty), 50, NORRARA.Formatacao.IEsp.Direita) & Space(30) & NORRARA.Formatacao.FormataData(dataRow.Value(StringResources.GetCachedString(1276867942)), CType(3, NORRARA.Formatacao.FormatoDatas)) & StringResources.GetCachedString(1276644135)
        ' This cached string opens the date and number line. BuildDetailedReceipt opens its amount
        ' line with the same string.
        output &= StringResources.GetCachedString(1276679682)
        ' numberText first holds the document's number field as ValExStr text. It is reused later
        ' for the message text, so this value only matters up to the 15-column field below.
        Dim numberText As String = NORRARA.Numeros.ValExStr(dataRow.Value(StringResources.GetCachedString(1276647699)))
        ' A value that contains either marker string is parsed back to a number with ValEx and
        ' reformatted with the mask, then one marker is swapped for another. A value with neither
        ' marker prints exactly as ValExStr returned it.
        If InStr(1, numberText, StringResources.GetCachedString(1276644857)) <> 0 Or
           InStr(1, numberText, StringResources.GetCachedString(1276641373)) <> 0 Then numberText = Replace(NORRARA.Formatacao.FormatEx(CStr(NORRARA.Numeros.ValEx(numberText, CType(0, NORRARA.Numeros.TiposNumerosValEx))), StringResources.GetCachedString(1276324517)), StringResources.GetCachedString(1276644857), StringResources.GetCachedString(1276641573))
        ' emptyValue is never given another value, so FormatEx always formats an empty string with
        ' this mask. What prints in that column depends only on FormatEx and the mask, never on
        ' the invoice row.
        Dim emptyValue As String = String.Empty
        ' The number sits in a 15-column field between a 6-space gap and a 12-space gap, so the
        ' next column's position does not depend on the number's length.
        output &= NORRARA.Formatacao.FormataData(dataRow.Value(StringResources.GetCachedString(1276822729)), CType(3, NORRARA.Formatacao.FormatoDatas)) & Space(6) & NORRARA.Formatacao.ImpEsp(numberText, 15, NORRARA.Formatacao.IEsp.Direita) & Space(12) &
              NORRARA.Formatacao.FormatEx(emptyValue, StringResources.GetCachedString(1276844944)) & StringResources.GetCachedString(1276644135) & StringResources.GetCachedString(1276644135)
        ' The formatted amount starts after 95 blank columns.
        output &= Space(95) & NORRARA.Formatacao.FormatEx(dataRow.Value(StringResources.GetCachedString(1276651479)), StringResources.GetCachedString(1276881001)) & StringResources.GetCachedString(1276644990)
        ' The first field is included, with its own separator, only when it is non-blank after
        ' trimming. A blank first field therefore does not leave an empty leading row. The
        ' trailing separator makes Split return one more, empty, element.
        numberText = If(Trim(CStr(dataRow.Value(StringResources.GetCachedString(1276503971)))) = String.Empty, String.Empty, dataRow.Value(StringResources.GetCachedString(1276503971)) & StringResources.GetCachedString(1276644135)) & dataRow.Value(StringResources.GetCachedString(1276502882)) & StringResources.GetCachedString(1276644135)
        ' Split cuts at every separator. For example, a blank first field and a second field
        ' holding one separator give text, separator, text, separator, so Split returns three
        ' elements, indexes 0 to 2, the last one empty. The ReDim Preserve below acts on the array
        ' held in this Object variable.
        Dim lines As Object = Split(numberText, StringResources.GetCachedString(1276644135))
        ' This fixes the message block at exactly eight rows (indexes 0 to 7). Rows past index 7
        ' from the split are dropped, and missing rows are added as Nothing. The loop and the row
        ' numbers 2 and 6 below depend on this size.
        ReDim Preserve lines(7)
        ' Row 7 is cleared so the payment IDs replace whatever text the split left in that slot.
        lines(7) = String.Empty
        ' Payment entries are loaded with the same key and number as the invoice query. The list
        ' may be Nothing or empty, and both cases leave row 7 as the empty string set above.
        Dim entries As List(Of PaymentEntry) = AccountingRules.LoadItemsByCode(documentKey, documentNumber)
        ' index serves the ID loop first and the row loop afterwards, so it has to be reset before
        ' the row loop.
        Dim index As Integer
        ' AndAlso stops before Count is read when the list is Nothing, so a missing list raises no
        ' error here.
        If Not entries Is Nothing AndAlso entries.Count > 0 Then
            ' lastEntry is the last valid list index. With three entries the loop runs for 0, 1
            ' and 2.
            Dim lastEntry As Integer = entries.Count - 1
            ' Entries are joined in list order, so the printed IDs follow the order
            ' LoadItemsByCode returned them in.
            For index = 0 To lastEntry
                ' IDs are joined with the separator only between items. For example, IDs 12 and 15
                ' give "12", the separator, then "15", with no leading separator.
                lines(7) &= If(lines(7) = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & entries(index).Id
            Next
        End If
        ' The list is not used after this point. Only the joined IDs in row 7 carry forward.
        entries = Nothing
        ' The prefix is added only when at least one ID was collected. With no entries, row 7
        ' prints as a blank padded row.
        If lines(7) <> String.Empty Then lines(7) = StringResources.GetCachedString(1276601624) & lines(7)
        ' UBound is 7 after the ReDim, so the loop always runs eight times.
        Dim lastLine As Integer = UBound(lines)
        ' After a completed For loop VB leaves the counter one past the end, for example 3 after
        ' three entries. Without this reset the row loop would start at row 3 and skip the first
        ' message rows.
        index = 0
        ' Rows are written in array order, so the payment IDs in row 7 always print as the last
        ' row of the block.
        Do While index <= lastLine
            ' Each row is passed through FormatMessageTemplate with the invoice's date, amount and
            ' two other fields, then padded to 99 columns. Any value appended for rows 2 and 6
            ' therefore starts after column 99.
            output &= NORRARA.Formatacao.ImpEsp(CustomerRecord.FormatMessageTemplate(
                                 CDate(NORRARA.Formatacao.FormataData(dataRow.Value(StringResources.GetCachedString(1276867942)), CType(3, NORRARA.Formatacao.FormatoDatas))), lines(index), NORRARA.Numeros.ValExStr(dataRow.Value(StringResources.GetCachedString(1276651479))),
                                 CInt(Val(dataRow.Value(StringResources.GetCachedString(1276870051)))), Trim(CStr(dataRow.Value(StringResources.GetCachedString(1276872098)))), False), 99, NORRARA.Formatacao.IEsp.Direita)
            ' Rows 2 and 6 carry the two extra amounts. Each prints only when its value is greater
            ' than zero, so a zero leaves that row as message text only.
            Select Case index
                ' ValExStr returns text, and VB converts it to a number for the comparison with 0.
                ' The amount that prints is the raw field passed through FormatEx with its mask,
                ' not the ValExStr text used for the test.
                Case 2
                    If NORRARA.Numeros.ValExStr(dataRow.Value(StringResources.GetCachedString(1276502838))) > 0 Then output &= NORRARA.Formatacao.FormatEx(dataRow.Value(StringResources.GetCachedString(1276502838)), StringResources.GetCachedString(1276836773))
                ' Row 6 uses a second amount field with the same mask as row 2. Both therefore
                ' start right after the 99-column row padding and line up with each other.
                Case 6
                    If NORRARA.Numeros.ValExStr(dataRow.Value(StringResources.GetCachedString(1276503006))) > 0 Then output &= NORRARA.Formatacao.FormatEx(dataRow.Value(StringResources.GetCachedString(1276503006)), StringResources.GetCachedString(1276836773))
            End Select
            ' Each row ends with the same separator string that Split used, so one message row
            ' becomes exactly one printed line.
            output &= StringResources.GetCachedString(1276644135)
            index += 1
        Loop
        ' Once the message block ends, the section string opens the name and tax ID block, as it
        ' does at the other section boundaries.
        output &= StringResources.GetCachedString(1276644990)
        ' The name, code and suffix share 60 columns, then 8 spaces, then a 20-column tax ID. A
        ' type value that Val reads as 1 is formatted as CPF. Any other value, including empty, is
        ' formatted as CNPJ.
        output &= Space(6) & NORRARA.Formatacao.ImpEsp(dataRow.Value(StringResources.GetCachedString(1276869894)) & StringResources.GetCachedString(1276641359) & dataRow.Value(StringResources.GetCachedString(1276685264)) & StringResources.GetCachedString(1276644587), 60, NORRARA.Formatacao.IEsp.Direita) &
                          Space(8) & If(Val(dataRow.Value(StringResources.GetCachedString(1276682126))) = 1,
                                       NORRARA.Formatacao.ImpEsp(NORRARA.Formatacao.Formata_CPF(dataRow.Value(StringResources.GetCachedString(1276679439))), 20, NORRARA.Formatacao.IEsp.Direita),
                                       NORRARA.Formatacao.ImpEsp(NORRARA.Formatacao.Formata_CNPJ(dataRow.Value(StringResources.GetCachedString(1276679439))), 20, NORRARA.Formatacao.IEsp.Direita)) & StringResources.GetCachedString(1276644135)
        ' Each Build call fetches its own database handles. Nothing is kept between calls except
        ' printerCodes.
        Dim addressDb As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        ' The operation code is converted with CInt(Val(...)), so a non-numeric value becomes 0
        ' before the address lookup.
        Dim addressSql As String = StringResources.GetCachedString(1276939063) & EnderecoService.GetCodigoNumerico(CInt(Val(dataRow.Value(StringResources.GetCachedString(1276685264)))), EnderecoService.TipoEntidade.tb_com_sttnat, EnderecoService.TipoRegistro.desc_operacao)
        ' Reset before reuse, so the address query starts from an empty message as the invoice
        ' query did.
        errorMessage = String.Empty
        ' If the lookup returns a row, the operation's address is printed. Otherwise the address
        ' fields from the invoice row are used.
        If addressDb.TBExecutaSql(addressSql, addressRow, errorMessage) > 0 Then
            ' The number and the complement each bring their own separator only when non-empty, so
            ' missing parts leave no empty separators. The joined text is held to 60 columns so
            ' the postal code lines up.
            output &= Space(6) & NORRARA.Formatacao.ImpEsp(addressRow.Value(StringResources.GetCachedString(1276647885)) & If(addressRow.Value(StringResources.GetCachedString(1276647699)) <> String.Empty, StringResources.GetCachedString(1276647805) & addressRow.Value(StringResources.GetCachedString(1276647699)), String.Empty) &
                          If(addressRow.Value(StringResources.GetCachedString(1276648922)) <> String.Empty, StringResources.GetCachedString(1276647805) & addressRow.Value(StringResources.GetCachedString(1276648922)), String.Empty), 60, NORRARA.Formatacao.IEsp.Direita) &
                          StringResources.GetCachedString(1276330421) & NORRARA.Formatacao.Formata_CEP(addressRow.Value(StringResources.GetCachedString(1276647729))) & StringResources.GetCachedString(1276644135)
            ' This line joins three fields with one cached separator and applies no padding, so
            ' its length varies with the data. Nothing else follows on the same line.
            output &= Space(6) & addressRow.Value(StringResources.GetCachedString(1276647899)) & StringResources.GetCachedString(1276641789) & addressRow.Value(StringResources.GetCachedString(1276647716)) & StringResources.GetCachedString(1276641789) &
                              addressRow.Value(StringResources.GetCachedString(1276647743)) & StringResources.GetCachedString(1276644135)
        Else
            ' The fallback reads the number and complement from invoice-row fields under other
            ' names than the address row uses. It keeps the same 60-column width and postal-code
            ' formatting, so both branches place the postal code in the same column.
            output &= Space(6) & NORRARA.Formatacao.ImpEsp(dataRow.Value(StringResources.GetCachedString(1276647885)) & If(dataRow.Value(StringResources.GetCachedString(1276875656)) <> String.Empty, StringResources.GetCachedString(1276647805) & dataRow.Value(StringResources.GetCachedString(1276875656)), String.Empty) &
                          If(dataRow.Value(StringResources.GetCachedString(1276601714)) <> String.Empty, StringResources.GetCachedString(1276647805) & dataRow.Value(StringResources.GetCachedString(1276601714)), String.Empty), 60, NORRARA.Formatacao.IEsp.Direita) &
                          StringResources.GetCachedString(1276330421) & NORRARA.Formatacao.Formata_CEP(dataRow.Value(StringResources.GetCachedString(1276647729))) & StringResources.GetCachedString(1276644135)
            ' The invoice-row fallback prints two fields on this line, while the lookup branch
            ' above prints three.
            output &= Space(6) & dataRow.Value(StringResources.GetCachedString(1276647716)) & StringResources.GetCachedString(1276641789) & dataRow.Value(StringResources.GetCachedString(1276647743)) & StringResources.GetCachedString(1276644135)
        End If
        ' BuildReceipt, BuildReceiptWide, BuildReceiptNarrow and BuildReceiptAlt end with this
        ' same cached string. BuildReceiptCompact and BuildDetailedReceipt each end with one of
        ' their own.
        output &= StringResources.GetCachedString(1276601669)
        ' The reset sequence is placed ahead of the whole body, including the opening codes added
        ' above. With useControlCodes off, the body has no printer codes at either end.
        BuildReceipt = If(useControlCodes, printerCodes.DesNegrito & printerCodes.DesExpandido & printerCodes.Normal & printerCodes.Compactado, String.Empty) & output
    End Function
    'imprime Via Cliente Nota Fiscal Padrao
    Public Function BuildReceiptCompact(ByVal documentKey As String, ByVal documentNumber As Double, ByVal useControlCodes As Boolean) As String
        ' BuildReceiptCompact takes the same steps as BuildReceipt. It differs in its query text,
        ' a six-row message block, where the payment IDs go, an extra amount line above the rows,
        ' the rows that carry the two extra amounts, a 50-column name field, a two-field second
        ' address line and its closing string.
        Dim dataRow As NORRARA.Dados.Recordset = Nothing
        Dim addressRow As NORRARA.Dados.Recordset = Nothing
        Dim db As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        ' The query shares only its key fragment and its last fragment with BuildReceipt. The
        ' apostrophe doubling of documentKey and the ValExStr number format are the same.
        Dim sql As String = StringResources.GetCachedString(1276600994) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276858089), EnderecoService.TipoEntidade.tb_com_sttnat, EnderecoService.TipoRegistro.numero) & StringResources.GetCachedString(1276601144) & NORRARA.Numeros.ValExStr(CStr(documentNumber), True) & StringResources.GetCachedString(1276873704) & Replace(documentKey, "'", "''") & StringResources.GetCachedString(1276645316)
        Dim errorMessage As String = String.Empty
        ' As in every layout, an empty result is returned with no printer codes, even when
        ' useControlCodes is True. The caller cannot tell a missing invoice from a failed query by
        ' the return value.
        If Not db.TBExecutaSql(sql, dataRow, errorMessage) > 0 Then Return String.Empty
        ' Val returns a Double, so a stored 1.0 also counts as 1 and sets the flag. A stored 1.5
        ' or a blank value does not.
        Dim isFlagged As Boolean = Val(dataRow.Value(StringResources.GetCachedString(1276503009))) = 1
        Dim output As String = String.Empty
        ' These are the same three opening codes the eight-row layouts write. They are placed
        ' before the body, and the reset codes go in front of them at the end.
        If useControlCodes Then output = printerCodes.DesExpandido & printerCodes.Compactado & printerCodes.LinhaMenor
        output &= StringResources.GetCachedString(1276644990)
        ' The header matches BuildReceipt's, with the date after 80 columns. BuildReceiptWide,
        ' BuildReceiptNarrow and BuildReceiptAlt put it after 98 columns.
        output &= NORRARA.Formatacao.ImpEsp(If(isFlagged, StringResources.GetCachedString(1276601643), String.Empty), 50, NORRARA.Formatacao.IEsp.Direita) & Space(30) & NORRARA.Formatacao.FormataData(dataRow.Value(StringResources.GetCachedString(1276867942)), CType(3, NORRARA.Formatacao.FormatoDatas)) & StringResources.GetCachedString(1276644135)
        output &= StringResources.GetCachedString(1276679682)
        ' The number is read as in BuildReceipt, and the marker check that follows reformats it
        ' the same way.
        Dim numberText As String = NORRARA.Numeros.ValExStr(dataRow.Value(StringResources.GetCachedString(1276647699)))
        ' Or, not OrElse, so both InStr calls always run. Either marker alone is enough to trigger
        ' the reformat.
        If InStr(1, numberText, StringResources.GetCachedString(1276644857)) <> 0 Or
           InStr(1, numberText, StringResources.GetCachedString(1276641373)) <> 0 Then numberText = Replace(NORRARA.Formatacao.FormatEx(CStr(NORRARA.Numeros.ValEx(numberText, CType(0, NORRARA.Numeros.TiposNumerosValEx))), StringResources.GetCachedString(1276324517)), StringResources.GetCachedString(1276644857), StringResources.GetCachedString(1276641573))
        Dim emptyValue As String = String.Empty
        ' The 12-space gap matches BuildReceipt. In both layouts the masked empty field starts
        ' after the date, 6 spaces, the 15-column number and 12 spaces.
        output &= NORRARA.Formatacao.FormataData(dataRow.Value(StringResources.GetCachedString(1276822729)), CType(3, NORRARA.Formatacao.FormatoDatas)) & Space(6) & NORRARA.Formatacao.ImpEsp(numberText, 15, NORRARA.Formatacao.IEsp.Direita) & Space(12) &
              NORRARA.Formatacao.FormatEx(emptyValue, StringResources.GetCachedString(1276844944)) & StringResources.GetCachedString(1276644135) & StringResources.GetCachedString(1276644135)
        ' The amount line matches BuildReceipt's, with the formatted amount after 95 blank
        ' columns.
        output &= Space(95) & NORRARA.Formatacao.FormatEx(dataRow.Value(StringResources.GetCachedString(1276651479)), StringResources.GetCachedString(1276881001)) & StringResources.GetCachedString(1276644990)
        ' The message text is built from the same two fields as in the eight-row layouts, so the
        ' leading-row rule for a blank first field holds here too.
        numberText = If(Trim(CStr(dataRow.Value(StringResources.GetCachedString(1276503971)))) = String.Empty, String.Empty, dataRow.Value(StringResources.GetCachedString(1276503971)) & StringResources.GetCachedString(1276644135)) & dataRow.Value(StringResources.GetCachedString(1276502882)) & StringResources.GetCachedString(1276644135)
        ' numberText is reused below to collect the payment IDs, so the split must happen before
        ' it is cleared.
        Dim lines As Object = Split(numberText, StringResources.GetCachedString(1276644135))
        ' This fixes the message block at six rows (indexes 0 to 5). Longer text is cut at index
        ' 5.
        ReDim Preserve lines(5)
        ' From here numberText collects payment IDs. Unlike row 7 in the eight-row layouts, row 5
        ' is not cleared, so message text already in row 5 is kept.
        numberText = String.Empty
        ' Entries are loaded with the same key and number as in the other layouts, but their IDs
        ' are joined into numberText rather than into a row slot.
        Dim entries As List(Of PaymentEntry) = AccountingRules.LoadItemsByCode(documentKey, documentNumber)
        Dim index As Integer
        ' AndAlso keeps Count from being read on a Nothing list. With no entries numberText stays
        ' empty and row 5 is left as it is.
        If Not entries Is Nothing AndAlso entries.Count > 0 Then
            Dim lastEntry As Integer = entries.Count - 1
            For index = 0 To lastEntry
                ' For example, IDs 4, 9 and 11 give 4, marker, 9, marker, 11. The marker goes
                ' before every ID except the first.
                numberText &= If(numberText = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & entries(index).Id
            Next
        End If
        ' Only the joined text in numberText is used after this point.
        entries = Nothing
        ' The condition uses And, so both sides are always evaluated. A slot added by ReDim holds
        ' Nothing, which VB compares equal to an empty string. So the IDs go into row 5 whenever
        ' row 5 has no message text, whether it was padded or came back empty from the split.
        If numberText <> String.Empty And lines(5) = String.Empty Then lines(5) = StringResources.GetCachedString(1276601624) & numberText
        ' An extra amount line, starting after 99 blank columns, prints only when the value is
        ' positive. Otherwise a plain line keeps the same vertical spacing.
        If NORRARA.Numeros.ValExStr(dataRow.Value(StringResources.GetCachedString(1276600567))) > 0 Then
            ' This amount field is read only by this layout. It prints after 99 blank columns, the
            ' same column where the row amounts below start, because every row is padded to 99
            ' columns.
            output &= Space(99) & NORRARA.Formatacao.FormatEx(dataRow.Value(StringResources.GetCachedString(1276600567)), StringResources.GetCachedString(1276836773)) & StringResources.GetCachedString(1276644990)
        Else
            ' The section string is written alone when the amount is zero or less, so the message
            ' rows begin on the same printed line either way.
            output &= StringResources.GetCachedString(1276644990)
        End If
        ' ReDim Preserve fixed the upper bound at 5, so the row loop runs six times, for rows 0 to
        ' 5.
        Dim lastLine As Integer = UBound(lines)
        ' Needed for the same reason as in BuildReceipt: the ID loop can leave index above 0.
        index = 0
        Do While index <= lastLine
            ' Each row goes through FormatMessageTemplate with the same arguments as in
            ' BuildReceipt and is padded to 99 columns before any amount is added.
            output &= NORRARA.Formatacao.ImpEsp(CustomerRecord.FormatMessageTemplate(
                                 CDate(NORRARA.Formatacao.FormataData(dataRow.Value(StringResources.GetCachedString(1276867942)), CType(3, NORRARA.Formatacao.FormatoDatas))), lines(index), NORRARA.Numeros.ValExStr(dataRow.Value(StringResources.GetCachedString(1276651479))),
                                 CInt(Val(dataRow.Value(StringResources.GetCachedString(1276870051)))), Trim(CStr(dataRow.Value(StringResources.GetCachedString(1276872098)))), False), 99, NORRARA.Formatacao.IEsp.Direita)
            ' In this layout, rows 0 and 4 carry the two extra amounts, where the eight-row
            ' layouts use rows 2 and 6.
            Select Case index
                ' Row 0 is the first message row, so the first extra amount can print on the line
                ' right after the optional amount line above.
                Case 0
                    If NORRARA.Numeros.ValExStr(dataRow.Value(StringResources.GetCachedString(1276502838))) > 0 Then output &= NORRARA.Formatacao.FormatEx(dataRow.Value(StringResources.GetCachedString(1276502838)), StringResources.GetCachedString(1276836773))
                ' Row 4 carries the second extra amount. Row 5, where the IDs may go, never gets
                ' an amount.
                Case 4
                    If NORRARA.Numeros.ValExStr(dataRow.Value(StringResources.GetCachedString(1276503006))) > 0 Then output &= NORRARA.Formatacao.FormatEx(dataRow.Value(StringResources.GetCachedString(1276503006)), StringResources.GetCachedString(1276836773))
            End Select
            output &= StringResources.GetCachedString(1276644135)
            index += 1
        Loop
        ' This layout closes the block with the per-line separator, where the other layouts write
        ' the section string. The spacing before the name block therefore differs from theirs.
        output &= StringResources.GetCachedString(1276644135)
        ' The name field is 50 columns here, against 60 in the other layouts, so the tax ID starts
        ' 10 columns further left.
        output &= Space(6) & NORRARA.Formatacao.ImpEsp(dataRow.Value(StringResources.GetCachedString(1276869894)) & StringResources.GetCachedString(1276641359) & dataRow.Value(StringResources.GetCachedString(1276685264)) & StringResources.GetCachedString(1276644587), 50, NORRARA.Formatacao.IEsp.Direita) &
                          Space(8) & If(Val(dataRow.Value(StringResources.GetCachedString(1276682126))) = 1,
                                       NORRARA.Formatacao.ImpEsp(NORRARA.Formatacao.Formata_CPF(dataRow.Value(StringResources.GetCachedString(1276679439))), 20, NORRARA.Formatacao.IEsp.Direita),
                                       NORRARA.Formatacao.ImpEsp(NORRARA.Formatacao.Formata_CNPJ(dataRow.Value(StringResources.GetCachedString(1276679439))), 20, NORRARA.Formatacao.IEsp.Direita)) & StringResources.GetCachedString(1276644135)
        ' The address query is built the same way as in BuildReceipt, from the operation code read
        ' through Val and CInt.
        Dim addressDb As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        Dim addressSql As String = StringResources.GetCachedString(1276939063) & EnderecoService.GetCodigoNumerico(CInt(Val(dataRow.Value(StringResources.GetCachedString(1276685264)))), EnderecoService.TipoEntidade.tb_com_sttnat, EnderecoService.TipoRegistro.desc_operacao)
        errorMessage = String.Empty
        If addressDb.TBExecutaSql(addressSql, addressRow, errorMessage) > 0 Then
            ' The first address line matches BuildReceipt's, with a 60-column field, even though
            ' this layout narrows the name field above to 50 columns.
            output &= Space(6) & NORRARA.Formatacao.ImpEsp(addressRow.Value(StringResources.GetCachedString(1276647885)) & If(addressRow.Value(StringResources.GetCachedString(1276647699)) <> String.Empty, StringResources.GetCachedString(1276647805) & addressRow.Value(StringResources.GetCachedString(1276647699)), String.Empty) &
                          If(addressRow.Value(StringResources.GetCachedString(1276648922)) <> String.Empty, StringResources.GetCachedString(1276647805) & addressRow.Value(StringResources.GetCachedString(1276648922)), String.Empty), 60, NORRARA.Formatacao.IEsp.Direita) &
                          StringResources.GetCachedString(1276330421) & NORRARA.Formatacao.Formata_CEP(addressRow.Value(StringResources.GetCachedString(1276647729))) & StringResources.GetCachedString(1276644135)
            ' Unlike BuildReceipt's lookup branch, this line prints two fields. It leaves out the
            ' field BuildReceipt puts first.
            output &= Space(6) & addressRow.Value(StringResources.GetCachedString(1276647716)) & StringResources.GetCachedString(1276641789) & addressRow.Value(StringResources.GetCachedString(1276647743)) & StringResources.GetCachedString(1276644135)
        Else
            output &= Space(6) & NORRARA.Formatacao.ImpEsp(dataRow.Value(StringResources.GetCachedString(1276647885)) & If(dataRow.Value(StringResources.GetCachedString(1276875656)) <> String.Empty, StringResources.GetCachedString(1276647805) & dataRow.Value(StringResources.GetCachedString(1276875656)), String.Empty) &
                          If(dataRow.Value(StringResources.GetCachedString(1276601714)) <> String.Empty, StringResources.GetCachedString(1276647805) & dataRow.Value(StringResources.GetCachedString(1276601714)), String.Empty), 60, NORRARA.Formatacao.IEsp.Direita) &
                          StringResources.GetCachedString(1276330421) & NORRARA.Formatacao.Formata_CEP(dataRow.Value(StringResources.GetCachedString(1276647729))) & StringResources.GetCachedString(1276644135)
            ' The fallback second line is the same in all five layouts that have message rows.
            output &= Space(6) & dataRow.Value(StringResources.GetCachedString(1276647716)) & StringResources.GetCachedString(1276641789) & dataRow.Value(StringResources.GetCachedString(1276647743)) & StringResources.GetCachedString(1276644135)
        End If
        ' This closing string is used only by BuildReceiptCompact.
        output &= StringResources.GetCachedString(1276600527)
        ' The reset prefix is the same four codes in every Build method, written in the same
        ' order.
        BuildReceiptCompact = If(useControlCodes, printerCodes.DesNegrito & printerCodes.DesExpandido & printerCodes.Normal & printerCodes.Compactado, String.Empty) & output
    End Function
    'imprime Via Cliente Nota Fiscal Padrao sem promocao
    Public Function BuildReceiptWide(ByVal documentKey As String, ByVal documentNumber As Double, ByVal useControlCodes As Boolean) As String
        ' BuildReceiptWide takes the same steps as BuildReceipt. It differs in its query
        ' fragments, the wider gap before the header date, a 15-space gap after the number, and a
        ' two-field second address line in the lookup branch.
        Dim dataRow As NORRARA.Dados.Recordset = Nothing
        Dim addressRow As NORRARA.Dados.Recordset = Nothing
        Dim db As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        ' BuildReceiptNarrow and BuildReceiptAlt build this same query from the same fragments.
        Dim sql As String = StringResources.GetCachedString(1276600362) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276858089), EnderecoService.TipoEntidade.tb_com_sttnat, EnderecoService.TipoRegistro.numero) & StringResources.GetCachedString(1276604039) & NORRARA.Numeros.ValExStr(CStr(documentNumber), True) & StringResources.GetCachedString(1276873704) & Replace(documentKey, "'", "''") & StringResources.GetCachedString(1276645316)
        Dim errorMessage As String = String.Empty
        ' When the invoice query finds nothing, the method returns before any codes or text are
        ' added, whatever the value of useControlCodes.
        If Not db.TBExecutaSql(sql, dataRow, errorMessage) > 0 Then Return String.Empty
        Dim isFlagged As Boolean = Val(dataRow.Value(StringResources.GetCachedString(1276503009))) = 1
        Dim output As String = String.Empty
        ' The opening codes come before the header line, so the header already prints under these
        ' printer settings.
        If useControlCodes Then output = printerCodes.DesExpandido & printerCodes.Compactado & printerCodes.LinhaMenor
        output &= StringResources.GetCachedString(1276644990)
        ' 48 spaces instead of 30, so the date starts after 98 columns.
        output &= NORRARA.Formatacao.ImpEsp(If(isFlagged, StringResources.GetCachedString(1276601643), String.Empty), 50, NORRARA.Formatacao.IEsp.Direita) & Space(48) & NORRARA.Formatacao.FormataData(dataRow.Value(StringResources.GetCachedString(1276867942)), CType(3, NORRARA.Formatacao.FormatoDatas)) & StringResources.GetCachedString(1276644135)
        output &= StringResources.GetCachedString(1276679682)
        Dim numberText As String = NORRARA.Numeros.ValExStr(dataRow.Value(StringResources.GetCachedString(1276647699)))
        If InStr(1, numberText, StringResources.GetCachedString(1276644857)) <> 0 Or
           InStr(1, numberText, StringResources.GetCachedString(1276641373)) <> 0 Then numberText = Replace(NORRARA.Formatacao.FormatEx(CStr(NORRARA.Numeros.ValEx(numberText, CType(0, NORRARA.Numeros.TiposNumerosValEx))), StringResources.GetCachedString(1276324517)), StringResources.GetCachedString(1276644857), StringResources.GetCachedString(1276641573))
        Dim emptyValue As String = String.Empty
        ' The gap here is 15 spaces, against 12 in BuildReceipt and 16 in BuildReceiptNarrow. The
        ' masked empty field therefore starts three columns further right than in BuildReceipt.
        output &= NORRARA.Formatacao.FormataData(dataRow.Value(StringResources.GetCachedString(1276822729)), CType(3, NORRARA.Formatacao.FormatoDatas)) & Space(6) & NORRARA.Formatacao.ImpEsp(numberText, 15, NORRARA.Formatacao.IEsp.Direita) & Space(15) &
              NORRARA.Formatacao.FormatEx(emptyValue, StringResources.GetCachedString(1276844944)) & StringResources.GetCachedString(1276644135) & StringResources.GetCachedString(1276644135)
        ' With the header date moved right, the amount line still begins after 95 columns, exactly
        ' as in BuildReceipt.
        output &= Space(95) & NORRARA.Formatacao.FormatEx(dataRow.Value(StringResources.GetCachedString(1276651479)), StringResources.GetCachedString(1276881001)) & StringResources.GetCachedString(1276644990)
        numberText = If(Trim(CStr(dataRow.Value(StringResources.GetCachedString(1276503971)))) = String.Empty, String.Empty, dataRow.Value(StringResources.GetCachedString(1276503971)) & StringResources.GetCachedString(1276644135)) & dataRow.Value(StringResources.GetCachedString(1276502882)) & StringResources.GetCachedString(1276644135)
        Dim lines As Object = Split(numberText, StringResources.GetCachedString(1276644135))
        ' The message block keeps BuildReceipt's eight rows. Rows from the split past index 7 are
        ' dropped before row 7 is overwritten.
        ReDim Preserve lines(7)
        ' Whatever the split left in row 7 is discarded here. A message longer than seven rows
        ' therefore loses its eighth row and everything after it.
        lines(7) = String.Empty
        Dim entries As List(Of PaymentEntry) = AccountingRules.LoadItemsByCode(documentKey, documentNumber)
        Dim index As Integer
        If Not entries Is Nothing AndAlso entries.Count > 0 Then
            Dim lastEntry As Integer = entries.Count - 1
            For index = 0 To lastEntry
                ' With a single entry the row holds only that ID. The prefix below is then added
                ' in front of it.
                lines(7) &= If(lines(7) = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & entries(index).Id
            Next
        End If
        entries = Nothing
        ' The prefix is added only after the join, so it appears once at the start of the row, not
        ' before each ID.
        If lines(7) <> String.Empty Then lines(7) = StringResources.GetCachedString(1276601624) & lines(7)
        Dim lastLine As Integer = UBound(lines)
        index = 0
        Do While index <= lastLine
            ' The fourth argument goes through Val and then CInt, so non-numeric text gives 0, and
            ' 2.5 becomes 2 because CInt rounds halves to even. The fifth argument is trimmed
            ' before it is passed.
            output &= NORRARA.Formatacao.ImpEsp(CustomerRecord.FormatMessageTemplate(
                                 CDate(NORRARA.Formatacao.FormataData(dataRow.Value(StringResources.GetCachedString(1276867942)), CType(3, NORRARA.Formatacao.FormatoDatas))), lines(index), NORRARA.Numeros.ValExStr(dataRow.Value(StringResources.GetCachedString(1276651479))),
                                 CInt(Val(dataRow.Value(StringResources.GetCachedString(1276870051)))), Trim(CStr(dataRow.Value(StringResources.GetCachedString(1276872098)))), False), 99, NORRARA.Formatacao.IEsp.Direita)
            Select Case index
                ' Rows 2 and 6 carry the extra amounts here, as in BuildReceipt.
                Case 2
                    If NORRARA.Numeros.ValExStr(dataRow.Value(StringResources.GetCachedString(1276502838))) > 0 Then output &= NORRARA.Formatacao.FormatEx(dataRow.Value(StringResources.GetCachedString(1276502838)), StringResources.GetCachedString(1276836773))
                Case 6
                    If NORRARA.Numeros.ValExStr(dataRow.Value(StringResources.GetCachedString(1276503006))) > 0 Then output &= NORRARA.Formatacao.FormatEx(dataRow.Value(StringResources.GetCachedString(1276503006)), StringResources.GetCachedString(1276836773))
            End Select
            output &= StringResources.GetCachedString(1276644135)
            index += 1
        Loop
        output &= StringResources.GetCachedString(1276644990)
        ' The name field is 60 columns, as in BuildReceipt. Only BuildReceiptCompact narrows it to
        ' 50.
        output &= Space(6) & NORRARA.Formatacao.ImpEsp(dataRow.Value(StringResources.GetCachedString(1276869894)) & StringResources.GetCachedString(1276641359) & dataRow.Value(StringResources.GetCachedString(1276685264)) & StringResources.GetCachedString(1276644587), 60, NORRARA.Formatacao.IEsp.Direita) &
                          Space(8) & If(Val(dataRow.Value(StringResources.GetCachedString(1276682126))) = 1,
                                       NORRARA.Formatacao.ImpEsp(NORRARA.Formatacao.Formata_CPF(dataRow.Value(StringResources.GetCachedString(1276679439))), 20, NORRARA.Formatacao.IEsp.Direita),
                                       NORRARA.Formatacao.ImpEsp(NORRARA.Formatacao.Formata_CNPJ(dataRow.Value(StringResources.GetCachedString(1276679439))), 20, NORRARA.Formatacao.IEsp.Direita)) & StringResources.GetCachedString(1276644135)
        Dim addressDb As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        Dim addressSql As String = StringResources.GetCachedString(1276939063) & EnderecoService.GetCodigoNumerico(CInt(Val(dataRow.Value(StringResources.GetCachedString(1276685264)))), EnderecoService.TipoEntidade.tb_com_sttnat, EnderecoService.TipoRegistro.desc_operacao)
        errorMessage = String.Empty
        ' The lookup branch prints two fields on its second line, where BuildReceipt's lookup
        ' branch prints three.
        If addressDb.TBExecutaSql(addressSql, addressRow, errorMessage) > 0 Then
            output &= Space(6) & NORRARA.Formatacao.ImpEsp(addressRow.Value(StringResources.GetCachedString(1276647885)) & If(addressRow.Value(StringResources.GetCachedString(1276647699)) <> String.Empty, StringResources.GetCachedString(1276647805) & addressRow.Value(StringResources.GetCachedString(1276647699)), String.Empty) &
                          If(addressRow.Value(StringResources.GetCachedString(1276648922)) <> String.Empty, StringResources.GetCachedString(1276647805) & addressRow.Value(StringResources.GetCachedString(1276648922)), String.Empty), 60, NORRARA.Formatacao.IEsp.Direita) &
                          StringResources.GetCachedString(1276330421) & NORRARA.Formatacao.Formata_CEP(addressRow.Value(StringResources.GetCachedString(1276647729))) & StringResources.GetCachedString(1276644135)
            output &= Space(6) & addressRow.Value(StringResources.GetCachedString(1276647716)) & StringResources.GetCachedString(1276641789) & addressRow.Value(StringResources.GetCachedString(1276647743)) & StringResources.GetCachedString(1276644135)
        Else
            output &= Space(6) & NORRARA.Formatacao.ImpEsp(dataRow.Value(StringResources.GetCachedString(1276647885)) & If(dataRow.Value(StringResources.GetCachedString(1276875656)) <> String.Empty, StringResources.GetCachedString(1276647805) & dataRow.Value(StringResources.GetCachedString(1276875656)), String.Empty) &
                          If(dataRow.Value(StringResources.GetCachedString(1276601714)) <> String.Empty, StringResources.GetCachedString(1276647805) & dataRow.Value(StringResources.GetCachedString(1276601714)), String.Empty), 60, NORRARA.Formatacao.IEsp.Direita) &
                          StringResources.GetCachedString(1276330421) & NORRARA.Formatacao.Formata_CEP(dataRow.Value(StringResources.GetCachedString(1276647729))) & StringResources.GetCachedString(1276644135)
            output &= Space(6) & dataRow.Value(StringResources.GetCachedString(1276647716)) & StringResources.GetCachedString(1276641789) & dataRow.Value(StringResources.GetCachedString(1276647743)) & StringResources.GetCachedString(1276644135)
        End If
        ' The same closing string as BuildReceipt, so these two layouts end identically.
        output &= StringResources.GetCachedString(1276601669)
        BuildReceiptWide = If(useControlCodes, printerCodes.DesNegrito & printerCodes.DesExpandido & printerCodes.Normal & printerCodes.Compactado, String.Empty) & output
    End Function
    'imprime Via Cliente Nota Fiscal
    Public Function BuildReceiptNarrow(ByVal documentKey As String, ByVal documentNumber As Double, ByVal useControlCodes As Boolean) As String
        ' BuildReceiptNarrow matches BuildReceiptWide statement for statement, with its query
        ' included. The only difference is the 16-space gap after the number.
        Dim dataRow As NORRARA.Dados.Recordset = Nothing
        Dim addressRow As NORRARA.Dados.Recordset = Nothing
        Dim db As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        Dim sql As String = StringResources.GetCachedString(1276600362) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276858089), EnderecoService.TipoEntidade.tb_com_sttnat, EnderecoService.TipoRegistro.numero) & StringResources.GetCachedString(1276604039) & NORRARA.Numeros.ValExStr(CStr(documentNumber), True) & StringResources.GetCachedString(1276873704) & Replace(documentKey, "'", "''") & StringResources.GetCachedString(1276645316)
        Dim errorMessage As String = String.Empty
        ' An empty return here also means the caller gets no printer codes for this call.
        If Not db.TBExecutaSql(sql, dataRow, errorMessage) > 0 Then Return String.Empty
        Dim isFlagged As Boolean = Val(dataRow.Value(StringResources.GetCachedString(1276503009))) = 1
        Dim output As String = String.Empty
        If useControlCodes Then output = printerCodes.DesExpandido & printerCodes.Compactado & printerCodes.LinhaMenor
        output &= StringResources.GetCachedString(1276644990)
        ' The date comes after 50 plus 48, that is 98 columns, as in BuildReceiptWide.
        output &= NORRARA.Formatacao.ImpEsp(If(isFlagged, StringResources.GetCachedString(1276601643), String.Empty), 50, NORRARA.Formatacao.IEsp.Direita) & Space(48) & NORRARA.Formatacao.FormataData(dataRow.Value(StringResources.GetCachedString(1276867942)), CType(3, NORRARA.Formatacao.FormatoDatas)) & StringResources.GetCachedString(1276644135)
        output &= StringResources.GetCachedString(1276679682)
        Dim numberText As String = NORRARA.Numeros.ValExStr(dataRow.Value(StringResources.GetCachedString(1276647699)))
        If InStr(1, numberText, StringResources.GetCachedString(1276644857)) <> 0 Or
           InStr(1, numberText, StringResources.GetCachedString(1276641373)) <> 0 Then numberText = Replace(NORRARA.Formatacao.FormatEx(CStr(NORRARA.Numeros.ValEx(numberText, CType(0, NORRARA.Numeros.TiposNumerosValEx))), StringResources.GetCachedString(1276324517)), StringResources.GetCachedString(1276644857), StringResources.GetCachedString(1276641573))
        Dim emptyValue As String = String.Empty
        ' Sixteen spaces put the masked empty field one column right of BuildReceiptWide's and
        ' four columns right of BuildReceipt's.
        output &= NORRARA.Formatacao.FormataData(dataRow.Value(StringResources.GetCachedString(1276822729)), CType(3, NORRARA.Formatacao.FormatoDatas)) & Space(6) & NORRARA.Formatacao.ImpEsp(numberText, 15, NORRARA.Formatacao.IEsp.Direita) & Space(16) &
              NORRARA.Formatacao.FormatEx(emptyValue, StringResources.GetCachedString(1276844944)) & StringResources.GetCachedString(1276644135) & StringResources.GetCachedString(1276644135)
        output &= Space(95) & NORRARA.Formatacao.FormatEx(dataRow.Value(StringResources.GetCachedString(1276651479)), StringResources.GetCachedString(1276881001)) & StringResources.GetCachedString(1276644990)
        numberText = If(Trim(CStr(dataRow.Value(StringResources.GetCachedString(1276503971)))) = String.Empty, String.Empty, dataRow.Value(StringResources.GetCachedString(1276503971)) & StringResources.GetCachedString(1276644135)) & dataRow.Value(StringResources.GetCachedString(1276502882)) & StringResources.GetCachedString(1276644135)
        Dim lines As Object = Split(numberText, StringResources.GetCachedString(1276644135))
        ' As in the other eight-row layouts, this ReDim is what gives rows 2, 6 and 7 their fixed
        ' meaning in the code below.
        ReDim Preserve lines(7)
        lines(7) = String.Empty
        Dim entries As List(Of PaymentEntry) = AccountingRules.LoadItemsByCode(documentKey, documentNumber)
        Dim index As Integer
        If Not entries Is Nothing AndAlso entries.Count > 0 Then
            Dim lastEntry As Integer = entries.Count - 1
            For index = 0 To lastEntry
                lines(7) &= If(lines(7) = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & entries(index).Id
            Next
        End If
        entries = Nothing
        If lines(7) <> String.Empty Then lines(7) = StringResources.GetCachedString(1276601624) & lines(7)
        Dim lastLine As Integer = UBound(lines)
        index = 0
        Do While index <= lastLine
            ' CDate turns FormataData's text back into a Date, so the date field must come out of
            ' FormataData as text CDate can read under the current culture.
            output &= NORRARA.Formatacao.ImpEsp(CustomerRecord.FormatMessageTemplate(
                                 CDate(NORRARA.Formatacao.FormataData(dataRow.Value(StringResources.GetCachedString(1276867942)), CType(3, NORRARA.Formatacao.FormatoDatas))), lines(index), NORRARA.Numeros.ValExStr(dataRow.Value(StringResources.GetCachedString(1276651479))),
                                 CInt(Val(dataRow.Value(StringResources.GetCachedString(1276870051)))), Trim(CStr(dataRow.Value(StringResources.GetCachedString(1276872098)))), False), 99, NORRARA.Formatacao.IEsp.Direita)
            Select Case index
                Case 2
                    If NORRARA.Numeros.ValExStr(dataRow.Value(StringResources.GetCachedString(1276502838))) > 0 Then output &= NORRARA.Formatacao.FormatEx(dataRow.Value(StringResources.GetCachedString(1276502838)), StringResources.GetCachedString(1276836773))
                Case 6
                    If NORRARA.Numeros.ValExStr(dataRow.Value(StringResources.GetCachedString(1276503006))) > 0 Then output &= NORRARA.Formatacao.FormatEx(dataRow.Value(StringResources.GetCachedString(1276503006)), StringResources.GetCachedString(1276836773))
            End Select
            output &= StringResources.GetCachedString(1276644135)
            index += 1
        Loop
        output &= StringResources.GetCachedString(1276644990)
        ' The name, code and suffix are joined before padding, so a long name pushes the code and
        ' suffix past column 60, where ImpEsp handles the overflow.
        output &= Space(6) & NORRARA.Formatacao.ImpEsp(dataRow.Value(StringResources.GetCachedString(1276869894)) & StringResources.GetCachedString(1276641359) & dataRow.Value(StringResources.GetCachedString(1276685264)) & StringResources.GetCachedString(1276644587), 60, NORRARA.Formatacao.IEsp.Direita) &
                          Space(8) & If(Val(dataRow.Value(StringResources.GetCachedString(1276682126))) = 1,
                                       NORRARA.Formatacao.ImpEsp(NORRARA.Formatacao.Formata_CPF(dataRow.Value(StringResources.GetCachedString(1276679439))), 20, NORRARA.Formatacao.IEsp.Direita),
                                       NORRARA.Formatacao.ImpEsp(NORRARA.Formatacao.Formata_CNPJ(dataRow.Value(StringResources.GetCachedString(1276679439))), 20, NORRARA.Formatacao.IEsp.Direita)) & StringResources.GetCachedString(1276644135)
        Dim addressDb As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        Dim addressSql As String = StringResources.GetCachedString(1276939063) & EnderecoService.GetCodigoNumerico(CInt(Val(dataRow.Value(StringResources.GetCachedString(1276685264)))), EnderecoService.TipoEntidade.tb_com_sttnat, EnderecoService.TipoRegistro.desc_operacao)
        errorMessage = String.Empty
        ' The address branch prints the same lines as in BuildReceiptWide.
        If addressDb.TBExecutaSql(addressSql, addressRow, errorMessage) > 0 Then
            output &= Space(6) & NORRARA.Formatacao.ImpEsp(addressRow.Value(StringResources.GetCachedString(1276647885)) & If(addressRow.Value(StringResources.GetCachedString(1276647699)) <> String.Empty, StringResources.GetCachedString(1276647805) & addressRow.Value(StringResources.GetCachedString(1276647699)), String.Empty) &
                          If(addressRow.Value(StringResources.GetCachedString(1276648922)) <> String.Empty, StringResources.GetCachedString(1276647805) & addressRow.Value(StringResources.GetCachedString(1276648922)), String.Empty), 60, NORRARA.Formatacao.IEsp.Direita) &
                          StringResources.GetCachedString(1276330421) & NORRARA.Formatacao.Formata_CEP(addressRow.Value(StringResources.GetCachedString(1276647729))) & StringResources.GetCachedString(1276644135)
            output &= Space(6) & addressRow.Value(StringResources.GetCachedString(1276647716)) & StringResources.GetCachedString(1276641789) & addressRow.Value(StringResources.GetCachedString(1276647743)) & StringResources.GetCachedString(1276644135)
        Else
            output &= Space(6) & NORRARA.Formatacao.ImpEsp(dataRow.Value(StringResources.GetCachedString(1276647885)) & If(dataRow.Value(StringResources.GetCachedString(1276875656)) <> String.Empty, StringResources.GetCachedString(1276647805) & dataRow.Value(StringResources.GetCachedString(1276875656)), String.Empty) &
                          If(dataRow.Value(StringResources.GetCachedString(1276601714)) <> String.Empty, StringResources.GetCachedString(1276647805) & dataRow.Value(StringResources.GetCachedString(1276601714)), String.Empty), 60, NORRARA.Formatacao.IEsp.Direita) &
                          StringResources.GetCachedString(1276330421) & NORRARA.Formatacao.Formata_CEP(dataRow.Value(StringResources.GetCachedString(1276647729))) & StringResources.GetCachedString(1276644135)
            output &= Space(6) & dataRow.Value(StringResources.GetCachedString(1276647716)) & StringResources.GetCachedString(1276641789) & dataRow.Value(StringResources.GetCachedString(1276647743)) & StringResources.GetCachedString(1276644135)
        End If
        ' The closing string and reset prefix match BuildReceiptWide's.
        output &= StringResources.GetCachedString(1276601669)
        BuildReceiptNarrow = If(useControlCodes, printerCodes.DesNegrito & printerCodes.DesExpandido & printerCodes.Normal & printerCodes.Compactado, String.Empty) & output
    End Function
    'imprime Controle Interno Nota Fiscal
    Public Function BuildDetailedReceipt(ByVal documentKey As String, ByVal documentNumber As Double, ByVal useControlCodes As Boolean) As String
        ' BuildDetailedReceipt has its own layout: a header from session values, one line built
        ' from the first payment entry, the invoice-row address printed once or twice, a tax ID
        ' line, and the amount passed through Numero_Extenso. It has no flag field and no message
        ' rows, and it writes no opening codes.
        Dim dataRow As NORRARA.Dados.Recordset = Nothing
        ' output has no initial value. Its first assignment is the fragment that the header
        ' statement then embeds.
        Dim output As String
        Dim addressRow As NORRARA.Dados.Recordset = Nothing
        Dim db As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        ' This query is built from fragments that no other layout uses, apart from the shared key
        ' fragment and the last fragment.
        Dim sql As String = StringResources.GetCachedString(1276603970) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276858089), EnderecoService.TipoEntidade.tb_com_sttnat, EnderecoService.TipoRegistro.numero) & StringResources.GetCachedString(1276603563) & NORRARA.Numeros.ValExStr(CStr(documentNumber), True) & StringResources.GetCachedString(1276873704) & Replace(documentKey, "'", "''") & StringResources.GetCachedString(1276645316)
        Dim errorMessage As String = String.Empty
        ' On an empty result the method returns before the session header is built, so a missing
        ' invoice produces no header either.
        If Not db.TBExecutaSql(sql, dataRow, errorMessage) > 0 Then Return String.Empty
        ' This first value is only a fragment: the next statement embeds it inside a larger
        ' header. VB evaluates the whole right-hand side before assigning, so this text lands
        ' mid-header, after the tax ID, rather than being lost.
        output = StringResources.GetCachedString(1276645193) & dataRow.Value(StringResources.GetCachedString(1276682506)) & StringResources.GetCachedString(1276645201) & dataRow.Value(StringResources.GetCachedString(1276838833))
        ' The header comes from the session's field values, not from the invoice row. So it stays
        ' the same for every invoice printed in the session. The optional field here adds its
        ' separator only when it is non-empty, so a blank value leaves no stray separator.
        output = AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276645214)) & StringResources.GetCachedString(1276644135) & AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276647885)) &
              If(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276647699)) <> String.Empty, StringResources.GetCachedString(1276647805) & AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276647699)), String.Empty) &
              If(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276648922)) <> String.Empty, StringResources.GetCachedString(1276647805) & AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276648922)), String.Empty) & StringResources.GetCachedString(1276644135) &
              If(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276647899)) <> String.Empty, AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276647899)) & StringResources.GetCachedString(1276641789), String.Empty) &
              AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276647716)) & StringResources.GetCachedString(1276330421) & NORRARA.Formatacao.Formata_CEP(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276647729))) &
              StringResources.GetCachedString(1276641789) & AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276647743)) & StringResources.GetCachedString(1276644990) & If(Val(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276682126))) = 1,
                            StringResources.GetCachedString(1276681681) & NORRARA.Formatacao.ImpEsp(NORRARA.Formatacao.Formata_CPF(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276679439))), 20, NORRARA.Formatacao.IEsp.Direita) & Space(50) & output & StringResources.GetCachedString(1276603501) & AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276679450)),
                            StringResources.GetCachedString(1276603453) & NORRARA.Formatacao.ImpEsp(NORRARA.Formatacao.Formata_CNPJ(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276679439))), 20, NORRARA.Formatacao.IEsp.Direita) & Space(50) & output & StringResources.GetCachedString(1276603412) & AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276679450))) &
              Space(59) & NORRARA.Formatacao.FormatEx(dataRow.Value(StringResources.GetCachedString(1276822729)), StringResources.GetCachedString(1276833962)) & StringResources.GetCachedString(1276644135)
        ' Only the first entry's Id and Amount are used. With no entries, both print as 0 through
        ' their masks.
        Dim entries As List(Of PaymentEntry) = AccountingRules.LoadItemsByCode(documentKey, documentNumber)
        ' Both defaults are 0, so the amount line always has values to format, even when the list
        ' is Nothing or empty.
        Dim entryId As Integer = 0
        Dim entryAmount As Double = 0
        If Not entries Is Nothing AndAlso entries.Count > 0 Then
            ' Only index 0 is read. Later entries are ignored in this layout, while the other
            ' layouts join every ID.
            entryId = entries(0).Id
            ' Amount is read only here. The other layouts use only Id from each entry.
            entryAmount = entries(0).Amount
        End If
        ' Only the two copied values are used after this point.
        entries = Nothing
        ' The column gaps (16, 5, 19, 7 and 5 spaces) fix where each value sits on the preprinted
        ' form. The number column gets the same marker swap as in the other layouts.
        output &= StringResources.GetCachedString(1276679682) & Space(16) &
              NORRARA.Formatacao.FormatEx(CStr(entryAmount), StringResources.GetCachedString(1276324517)) & Space(5) &
              NORRARA.Formatacao.FormatEx(CStr(entryId), StringResources.GetCachedString(1277056400)) & Space(19) &
              NORRARA.Formatacao.FormatEx(NORRARA.Numeros.ValExStr(dataRow.Value(StringResources.GetCachedString(1276651479))), StringResources.GetCachedString(1276324517)) & Space(7) &
              Replace(NORRARA.Formatacao.FormatEx(NORRARA.Numeros.ValExStr(dataRow.Value(StringResources.GetCachedString(1276647699))), StringResources.GetCachedString(1276324517)), StringResources.GetCachedString(1276644857), StringResources.GetCachedString(1276641573)) &
              Space(5) & NORRARA.Formatacao.FormatEx(dataRow.Value(StringResources.GetCachedString(1276867942)), StringResources.GetCachedString(1276833962)) & StringResources.GetCachedString(1276644135)
        ' The invoice-row address block is built once because it may be appended twice: once
        ' always below, and again in place of the operation address if the lookup fails.
        Dim addressBlock As String = Space(36) & dataRow.Value(StringResources.GetCachedString(1276869894)) & Space(50) & dataRow.Value(StringResources.GetCachedString(1276685264)) & StringResources.GetCachedString(1276644135) & Space(36) &
                            dataRow.Value(StringResources.GetCachedString(1276647885)) & If(dataRow.Value(StringResources.GetCachedString(1276875656)) <> String.Empty, StringResources.GetCachedString(1276647805) & dataRow.Value(StringResources.GetCachedString(1276875656)), String.Empty) &
                            If(dataRow.Value(StringResources.GetCachedString(1276601714)) <> String.Empty, StringResources.GetCachedString(1276647805) & dataRow.Value(StringResources.GetCachedString(1276601714)), String.Empty) &
                            If(dataRow.Value(StringResources.GetCachedString(1276647899)) <> String.Empty, StringResources.GetCachedString(1276641789) & dataRow.Value(StringResources.GetCachedString(1276647899)), String.Empty) & StringResources.GetCachedString(1276644135) &
                            Space(36) & dataRow.Value(StringResources.GetCachedString(1276647716)) & StringResources.GetCachedString(1276330421) & NORRARA.Formatacao.Formata_CEP(dataRow.Value(StringResources.GetCachedString(1276647729))) &
                            StringResources.GetCachedString(1276641789) & dataRow.Value(StringResources.GetCachedString(1276647743)) & StringResources.GetCachedString(1276644135)
        ' This block is always printed, whatever the outcome of the operation-address lookup
        ' below.
        output &= StringResources.GetCachedString(1276340222) & addressBlock
        ' The address query is built the same way as in every other layout.
        Dim addressDb As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        Dim addressSql As String = StringResources.GetCachedString(1276939063) & EnderecoService.GetCodigoNumerico(CInt(Val(dataRow.Value(StringResources.GetCachedString(1276685264)))), EnderecoService.TipoEntidade.tb_com_sttnat, EnderecoService.TipoRegistro.desc_operacao)
        ' Reset before reuse, as in the other layouts.
        errorMessage = String.Empty
        ' The lookup branch writes two lines, and the repeated invoice block writes three. When
        ' the lookup fails, the tax ID line and everything after it move down by one line.
        If addressDb.TBExecutaSql(addressSql, addressRow, errorMessage) > 0 Then
            ' All address lines in this layout start after 36 blank columns, matching the
            ' invoice-row block.
            output &= Space(36) & addressRow.Value(StringResources.GetCachedString(1276647885)) & If(addressRow.Value(StringResources.GetCachedString(1276647699)) <> String.Empty, StringResources.GetCachedString(1276647805) & addressRow.Value(StringResources.GetCachedString(1276647699)), String.Empty) &
                   If(addressRow.Value(StringResources.GetCachedString(1276648922)) <> String.Empty, StringResources.GetCachedString(1276647805) & addressRow.Value(StringResources.GetCachedString(1276648922)), String.Empty) &
                   If(addressRow.Value(StringResources.GetCachedString(1276647899)) <> String.Empty, StringResources.GetCachedString(1276641789) & addressRow.Value(StringResources.GetCachedString(1276647899)), String.Empty) & StringResources.GetCachedString(1276644135) &
                   Space(36) & addressRow.Value(StringResources.GetCachedString(1276647716)) & StringResources.GetCachedString(1276330421) & NORRARA.Formatacao.Formata_CEP(addressRow.Value(StringResources.GetCachedString(1276647729))) &
                   StringResources.GetCachedString(1276641789) & addressRow.Value(StringResources.GetCachedString(1276647743)) & StringResources.GetCachedString(1276644135)
        Else
            ' When the operation-address lookup returns no row, the invoice-row block printed just
            ' above is appended a second time in the operation-address position.
            output &= addressBlock
        End If
        ' As elsewhere, a type value of 1 gives CPF and anything else gives CNPJ. The second field
        ' follows after 35 spaces.
        output &= Space(36) & If(Val(dataRow.Value(StringResources.GetCachedString(1276682126))) = 1,
                              NORRARA.Formatacao.ImpEsp(NORRARA.Formatacao.Formata_CPF(dataRow.Value(StringResources.GetCachedString(1276679439))), 20, NORRARA.Formatacao.IEsp.Direita) & Space(35) & dataRow.Value(StringResources.GetCachedString(1276679450)),
                              NORRARA.Formatacao.ImpEsp(NORRARA.Formatacao.Formata_CNPJ(dataRow.Value(StringResources.GetCachedString(1276679439))), 20, NORRARA.Formatacao.IEsp.Direita) & Space(35) & dataRow.Value(StringResources.GetCachedString(1276679450))) & StringResources.GetCachedString(1276644135)
        ' The amount is left-justified in 10 columns before Numero_Extenso is called with
        ' arguments 3 and 87. Each separator in the result is followed by 42 spaces, so wrapped
        ' lines start in the same column as the first line.
        output &= Space(42) & Replace(NORRARA.Numeros.Numero_Extenso(NORRARA.Formatacao.ImpEsp(NORRARA.Numeros.ValExStr(dataRow.Value(StringResources.GetCachedString(1276651479))), 10, NORRARA.Formatacao.IEsp.Esquerda), 3, 87, True), StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276644135) & Space(42)) & StringResources.GetCachedString(1276644135)
        ' This closing string is used only by this layout.
        output &= StringResources.GetCachedString(1276603518)
        ' With useControlCodes the result starts with the reset codes alone. Unlike the other
        ' layouts, no opening codes follow them.
        BuildDetailedReceipt = If(useControlCodes, printerCodes.DesNegrito & printerCodes.DesExpandido & printerCodes.Normal & printerCodes.Compactado, String.Empty) & output
    End Function
    'imprime Nota Fiscal Original
    Public Function BuildReceiptAlt(ByVal documentKey As String, ByVal documentNumber As Double, ByVal useControlCodes As Boolean) As String
        ' BuildReceiptAlt's statements match BuildReceiptWide's one for one, so for the same data
        ' both return the same text.
        Dim dataRow As NORRARA.Dados.Recordset = Nothing
        Dim addressRow As NORRARA.Dados.Recordset = Nothing
        Dim db As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        Dim sql As String = StringResources.GetCachedString(1276600362) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276858089), EnderecoService.TipoEntidade.tb_com_sttnat, EnderecoService.TipoRegistro.numero) & StringResources.GetCachedString(1276604039) & NORRARA.Numeros.ValExStr(CStr(documentNumber), True) & StringResources.GetCachedString(1276873704) & Replace(documentKey, "'", "''") & StringResources.GetCachedString(1276645316)
        Dim errorMessage As String = String.Empty
        ' As in BuildReceiptWide, an empty result comes back with no printer codes.
        If Not db.TBExecutaSql(sql, dataRow, errorMessage) > 0 Then Return String.Empty
        Dim isFlagged As Boolean = Val(dataRow.Value(StringResources.GetCachedString(1276503009))) = 1
        Dim output As String = String.Empty
        If useControlCodes Then output = printerCodes.DesExpandido & printerCodes.Compactado & printerCodes.LinhaMenor
        output &= StringResources.GetCachedString(1276644990)
        ' The date comes after 98 columns, as in BuildReceiptWide and BuildReceiptNarrow.
        output &= NORRARA.Formatacao.ImpEsp(If(isFlagged, StringResources.GetCachedString(1276601643), String.Empty), 50, NORRARA.Formatacao.IEsp.Direita) & Space(48) & NORRARA.Formatacao.FormataData(dataRow.Value(StringResources.GetCachedString(1276867942)), CType(3, NORRARA.Formatacao.FormatoDatas)) & StringResources.GetCachedString(1276644135)
        output &= StringResources.GetCachedString(1276679682)
        Dim numberText As String = NORRARA.Numeros.ValExStr(dataRow.Value(StringResources.GetCachedString(1276647699)))
        If InStr(1, numberText, StringResources.GetCachedString(1276644857)) <> 0 Or
           InStr(1, numberText, StringResources.GetCachedString(1276641373)) <> 0 Then numberText = Replace(NORRARA.Formatacao.FormatEx(CStr(NORRARA.Numeros.ValEx(numberText, CType(0, NORRARA.Numeros.TiposNumerosValEx))), StringResources.GetCachedString(1276324517)), StringResources.GetCachedString(1276644857), StringResources.GetCachedString(1276641573))
        Dim emptyValue As String = String.Empty
        ' The gap is 15 spaces, as in BuildReceiptWide. BuildReceiptNarrow uses 16.
        output &= NORRARA.Formatacao.FormataData(dataRow.Value(StringResources.GetCachedString(1276822729)), CType(3, NORRARA.Formatacao.FormatoDatas)) & Space(6) & NORRARA.Formatacao.ImpEsp(numberText, 15, NORRARA.Formatacao.IEsp.Direita) & Space(15) &
              NORRARA.Formatacao.FormatEx(emptyValue, StringResources.GetCachedString(1276844944)) & StringResources.GetCachedString(1276644135) & StringResources.GetCachedString(1276644135)
        output &= Space(95) & NORRARA.Formatacao.FormatEx(dataRow.Value(StringResources.GetCachedString(1276651479)), StringResources.GetCachedString(1276881001)) & StringResources.GetCachedString(1276644990)
        numberText = If(Trim(CStr(dataRow.Value(StringResources.GetCachedString(1276503971)))) = String.Empty, String.Empty, dataRow.Value(StringResources.GetCachedString(1276503971)) & StringResources.GetCachedString(1276644135)) & dataRow.Value(StringResources.GetCachedString(1276502882)) & StringResources.GetCachedString(1276644135)
        Dim lines As Object = Split(numberText, StringResources.GetCachedString(1276644135))
        ReDim Preserve lines(7)
        ' Row 7 is cleared before the IDs are joined into it, so text that the split put there
        ' never prints in this layout.
        lines(7) = String.Empty
        Dim entries As List(Of PaymentEntry) = AccountingRules.LoadItemsByCode(documentKey, documentNumber)
        Dim index As Integer
        If Not entries Is Nothing AndAlso entries.Count > 0 Then
            Dim lastEntry As Integer = entries.Count - 1
            For index = 0 To lastEntry
                ' The marker goes between IDs only, as in the other eight-row layouts.
                lines(7) &= If(lines(7) = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & entries(index).Id
            Next
        End If
        entries = Nothing
        If lines(7) <> String.Empty Then lines(7) = StringResources.GetCachedString(1276601624) & lines(7)
        Dim lastLine As Integer = UBound(lines)
        index = 0
        Do While index <= lastLine
            ' The date, amount and two extra fields passed here are the same for every row. Only
            ' the row text changes from one call to the next.
            output &= NORRARA.Formatacao.ImpEsp(CustomerRecord.FormatMessageTemplate(
                                 CDate(NORRARA.Formatacao.FormataData(dataRow.Value(StringResources.GetCachedString(1276867942)), CType(3, NORRARA.Formatacao.FormatoDatas))), lines(index), NORRARA.Numeros.ValExStr(dataRow.Value(StringResources.GetCachedString(1276651479))),
                                 CInt(Val(dataRow.Value(StringResources.GetCachedString(1276870051)))), Trim(CStr(dataRow.Value(StringResources.GetCachedString(1276872098)))), False), 99, NORRARA.Formatacao.IEsp.Direita)
            Select Case index
                Case 2
                    If NORRARA.Numeros.ValExStr(dataRow.Value(StringResources.GetCachedString(1276502838))) > 0 Then output &= NORRARA.Formatacao.FormatEx(dataRow.Value(StringResources.GetCachedString(1276502838)), StringResources.GetCachedString(1276836773))
                Case 6
                    If NORRARA.Numeros.ValExStr(dataRow.Value(StringResources.GetCachedString(1276503006))) > 0 Then output &= NORRARA.Formatacao.FormatEx(dataRow.Value(StringResources.GetCachedString(1276503006)), StringResources.GetCachedString(1276836773))
            End Select
            output &= StringResources.GetCachedString(1276644135)
            index += 1
        Loop
        output &= StringResources.GetCachedString(1276644990)
        ' The tax ID starts after 6 plus 60 plus 8, that is 74 columns, as in BuildReceiptWide.
        output &= Space(6) & NORRARA.Formatacao.ImpEsp(dataRow.Value(StringResources.GetCachedString(1276869894)) & StringResources.GetCachedString(1276641359) & dataRow.Value(StringResources.GetCachedString(1276685264)) & StringResources.GetCachedString(1276644587), 60, NORRARA.Formatacao.IEsp.Direita) &
                          Space(8) & If(Val(dataRow.Value(StringResources.GetCachedString(1276682126))) = 1,
                                       NORRARA.Formatacao.ImpEsp(NORRARA.Formatacao.Formata_CPF(dataRow.Value(StringResources.GetCachedString(1276679439))), 20, NORRARA.Formatacao.IEsp.Direita),
                                       NORRARA.Formatacao.ImpEsp(NORRARA.Formatacao.Formata_CNPJ(dataRow.Value(StringResources.GetCachedString(1276679439))), 20, NORRARA.Formatacao.IEsp.Direita)) & StringResources.GetCachedString(1276644135)
        Dim addressDb As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        Dim addressSql As String = StringResources.GetCachedString(1276939063) & EnderecoService.GetCodigoNumerico(CInt(Val(dataRow.Value(StringResources.GetCachedString(1276685264)))), EnderecoService.TipoEntidade.tb_com_sttnat, EnderecoService.TipoRegistro.desc_operacao)
        errorMessage = String.Empty
        If addressDb.TBExecutaSql(addressSql, addressRow, errorMessage) > 0 Then
            output &= Space(6) & NORRARA.Formatacao.ImpEsp(addressRow.Value(StringResources.GetCachedString(1276647885)) & If(addressRow.Value(StringResources.GetCachedString(1276647699)) <> String.Empty, StringResources.GetCachedString(1276647805) & addressRow.Value(StringResources.GetCachedString(1276647699)), String.Empty) &
                          If(addressRow.Value(StringResources.GetCachedString(1276648922)) <> String.Empty, StringResources.GetCachedString(1276647805) & addressRow.Value(StringResources.GetCachedString(1276648922)), String.Empty), 60, NORRARA.Formatacao.IEsp.Direita) &
                          StringResources.GetCachedString(1276330421) & NORRARA.Formatacao.Formata_CEP(addressRow.Value(StringResources.GetCachedString(1276647729))) & StringResources.GetCachedString(1276644135)
            ' Two fields on this line, as in BuildReceiptWide.
            output &= Space(6) & addressRow.Value(StringResources.GetCachedString(1276647716)) & StringResources.GetCachedString(1276641789) & addressRow.Value(StringResources.GetCachedString(1276647743)) & StringResources.GetCachedString(1276644135)
        Else
            output &= Space(6) & NORRARA.Formatacao.ImpEsp(dataRow.Value(StringResources.GetCachedString(1276647885)) & If(dataRow.Value(StringResources.GetCachedString(1276875656)) <> String.Empty, StringResources.GetCachedString(1276647805) & dataRow.Value(StringResources.GetCachedString(1276875656)), String.Empty) &
                          If(dataRow.Value(StringResources.GetCachedString(1276601714)) <> String.Empty, StringResources.GetCachedString(1276647805) & dataRow.Value(StringResources.GetCachedString(1276601714)), String.Empty), 60, NORRARA.Formatacao.IEsp.Direita) &
                          StringResources.GetCachedString(1276330421) & NORRARA.Formatacao.Formata_CEP(dataRow.Value(StringResources.GetCachedString(1276647729))) & StringResources.GetCachedString(1276644135)
            output &= Space(6) & dataRow.Value(StringResources.GetCachedString(1276647716)) & StringResources.GetCachedString(1276641789) & dataRow.Value(StringResources.GetCachedString(1276647743)) & StringResources.GetCachedString(1276644135)
        End If
        output &= StringResources.GetCachedString(1276601669)
        ' The reset prefix and closing string match BuildReceiptWide's.
        BuildReceiptAlt = If(useControlCodes, printerCodes.DesNegrito & printerCodes.DesExpandido & printerCodes.Normal & printerCodes.Compactado, String.Empty) & output
    End Function
#Region "NOTAS_FISCAIS_PRODUTO"
    'imprime Nota Fiscal Produto
    Public Function RenderLayout(ByRef layout As BankSlip, ByVal documentKey As String, ByVal documentNumber As Double, ByVal useControlCodes As Boolean, ByVal releaseLayout As Boolean, ByVal optionFlag As Boolean, ByVal extraFlag As Boolean) As String
        ' If the caller passes Nothing, a new instance is created. Because layout is ByRef, the
        ' caller's variable now holds it, and passing the same variable again with releaseLayout
        ' False reuses that instance.
        If layout Is Nothing Then layout = New BankSlip
        ' releaseLayout is passed on to the layout as well as used below, so the layout also knows
        ' it is being released.
        RenderLayout = layout.ExecuteQuery(documentKey, documentNumber, useControlCodes, releaseLayout, optionFlag, extraFlag)
        ' Clearing runs after ExecuteQuery has returned, so the result is already stored in
        ' RenderLayout. The caller's variable ends as Nothing, and the next call with that
        ' variable creates a fresh instance.
        If releaseLayout Then layout = Nothing
    End Function
    ''' <summary>
    ''' The seven RenderLayout overloads differ only in the layout type. VB picks one by the
    ''' declared type of the variable passed, and each overload creates that same type when the
    ''' variable is Nothing.
    ''' </summary>
    Public Function RenderLayout(ByRef layout As AccessKeyGenerator, ByVal documentKey As String, ByVal documentNumber As Double, ByVal useControlCodes As Boolean, ByVal releaseLayout As Boolean, ByVal optionFlag As Boolean, ByVal extraFlag As Boolean) As String
        If layout Is Nothing Then layout = New AccessKeyGenerator
        ' Keys and flags pass through unchanged, and the layout's text is returned as it is, with
        ' nothing added by this class.
        RenderLayout = layout.ExecuteQuery(documentKey, documentNumber, useControlCodes, releaseLayout, optionFlag, extraFlag)
        ' With releaseLayout False the instance stays with the caller, including one created by
        ' this call.
        If releaseLayout Then layout = Nothing
    End Function
    Public Function RenderLayout(ByRef layout As BankSlip2, ByVal documentKey As String, ByVal documentNumber As Double, ByVal useControlCodes As Boolean, ByVal releaseLayout As Boolean, ByVal optionFlag As Boolean, ByVal extraFlag As Boolean) As String
        If layout Is Nothing Then layout = New BankSlip2
        ' Same order as the other overloads: create if needed, run the query, then release.
        RenderLayout = layout.ExecuteQuery(documentKey, documentNumber, useControlCodes, releaseLayout, optionFlag, extraFlag)
        If releaseLayout Then layout = Nothing
    End Function
    Public Function RenderLayout(ByRef layout As BankSlipLayout, ByVal documentKey As String, ByVal documentNumber As Double, ByVal useControlCodes As Boolean, ByVal releaseLayout As Boolean, ByVal optionFlag As Boolean, ByVal extraFlag As Boolean) As String
        If layout Is Nothing Then layout = New BankSlipLayout
        ' The result is whatever BankSlipLayout.ExecuteQuery returns. This class does not check or
        ' change it.
        RenderLayout = layout.ExecuteQuery(documentKey, documentNumber, useControlCodes, releaseLayout, optionFlag, extraFlag)
        If releaseLayout Then layout = Nothing
    End Function
    Public Function RenderLayout(ByRef layout As BankSlipGenerator, ByVal documentKey As String, ByVal documentNumber As Double, ByVal useControlCodes As Boolean, ByVal releaseLayout As Boolean, ByVal optionFlag As Boolean, ByVal extraFlag As Boolean) As String
        If layout Is Nothing Then layout = New BankSlipGenerator
        ' releaseLayout reaches ExecuteQuery before the caller's variable is cleared, so the
        ' layout is told about the release while it still runs.
        RenderLayout = layout.ExecuteQuery(documentKey, documentNumber, useControlCodes, releaseLayout, optionFlag, extraFlag)
        If releaseLayout Then layout = Nothing
    End Function
    Public Function RenderLayout(ByRef layout As PaymentSlip, ByVal documentKey As String, ByVal documentNumber As Double, ByVal useControlCodes As Boolean, ByVal releaseLayout As Boolean, ByVal optionFlag As Boolean, ByVal extraFlag As Boolean) As String
        If layout Is Nothing Then layout = New PaymentSlip
        ' As in every RenderLayout overload, extraFlag is the last argument passed to
        ' ExecuteQuery.
        RenderLayout = layout.ExecuteQuery(documentKey, documentNumber, useControlCodes, releaseLayout, optionFlag, extraFlag)
        If releaseLayout Then layout = Nothing
    End Function
    Public Function RenderLayout(ByRef layout As AccessKeyBuilder, ByVal documentKey As String, ByVal documentNumber As Double, ByVal useControlCodes As Boolean, ByVal releaseLayout As Boolean, ByVal optionFlag As Boolean, ByVal extraFlag As Boolean) As String
        If layout Is Nothing Then layout = New AccessKeyBuilder
        RenderLayout = layout.ExecuteQuery(documentKey, documentNumber, useControlCodes, releaseLayout, optionFlag, extraFlag)
        ' A variable passed as Nothing with releaseLayout True is both created and cleared within
        ' this call, so the caller's variable is Nothing again afterwards.
        If releaseLayout Then layout = Nothing
    End Function
    ''' <summary>
    ''' Returns the layout's success flag. message carries whatever ExecuteFilteredQuery wrote,
    ''' because this overload does not read GetLastResult.
    ''' </summary>
    Public Function TryRenderLayout(ByRef layout As BankSlip, ByVal documentKey As String, ByVal documentNumber As Double, ByVal useControlCodes As Boolean, ByVal releaseLayout As Boolean, ByVal optionFlag As Boolean, ByRef message As String) As Boolean
        ' Creation and release follow the RenderLayout pattern. The return value is
        ' ExecuteFilteredQuery's Boolean, and any text comes back only through message.
        If layout Is Nothing Then layout = New BankSlip
        ' This overload passes no extraFlag. message takes its place as the last argument.
        TryRenderLayout = layout.ExecuteFilteredQuery(documentKey, documentNumber, useControlCodes, releaseLayout, optionFlag, message)
        ' With releaseLayout True the caller's variable is cleared after the call, as in
        ' RenderLayout.
        If releaseLayout Then layout = Nothing
    End Function
    Public Function TryRenderLayout(ByRef layout As AccessKeyGenerator, ByVal documentKey As String, ByVal documentNumber As Double, ByVal useControlCodes As Boolean, ByVal releaseLayout As Boolean, ByVal optionFlag As Boolean, ByRef message As String) As Boolean
        If layout Is Nothing Then layout = New AccessKeyGenerator
        TryRenderLayout = layout.ExecuteFilteredQuery(documentKey, documentNumber, useControlCodes, releaseLayout, optionFlag, message)
        ' For this and the later overloads, message is overwritten with GetLastResult, whatever
        ' ExecuteFilteredQuery put in it. The BankSlip overload keeps the text
        ' ExecuteFilteredQuery wrote.
        message = layout.GetLastResult()
        ' GetLastResult is read before this release step. In the opposite order it would be called
        ' on Nothing whenever releaseLayout is True.
        If releaseLayout Then layout = Nothing
    End Function
    Public Function TryRenderLayout(ByRef layout As BankSlip2, ByVal documentKey As String, ByVal documentNumber As Double, ByVal useControlCodes As Boolean, ByVal releaseLayout As Boolean, ByVal optionFlag As Boolean, ByRef message As String) As Boolean
        If layout Is Nothing Then layout = New BankSlip2
        TryRenderLayout = layout.ExecuteFilteredQuery(documentKey, documentNumber, useControlCodes, releaseLayout, optionFlag, message)
        ' Same order as above: the result text is read while layout still refers to the instance.
        message = layout.GetLastResult()
        If releaseLayout Then layout = Nothing
    End Function
    Public Function TryRenderLayout(ByRef layout As BankSlipLayout, ByVal documentKey As String, ByVal documentNumber As Double, ByVal useControlCodes As Boolean, ByVal releaseLayout As Boolean, ByVal optionFlag As Boolean, ByRef message As String) As Boolean
        If layout Is Nothing Then layout = New BankSlipLayout
        TryRenderLayout = layout.ExecuteFilteredQuery(documentKey, documentNumber, useControlCodes, releaseLayout, optionFlag, message)
        ' message reflects GetLastResult after the query, not the value the caller passed in.
        message = layout.GetLastResult()
        If releaseLayout Then layout = Nothing
    End Function
    Public Function TryRenderLayout(ByRef layout As BankSlipGenerator, ByVal documentKey As String, ByVal documentNumber As Double, ByVal useControlCodes As Boolean, ByVal releaseLayout As Boolean, ByVal optionFlag As Boolean, ByRef message As String) As Boolean
        If layout Is Nothing Then layout = New BankSlipGenerator
        TryRenderLayout = layout.ExecuteFilteredQuery(documentKey, documentNumber, useControlCodes, releaseLayout, optionFlag, message)
        ' As in the other overloads that read GetLastResult, the Boolean and the message both come
        ' from the same instance and the same call.
        message = layout.GetLastResult()
        If releaseLayout Then layout = Nothing
    End Function
    Public Function TryRenderLayout(ByRef layout As PaymentSlip, ByVal documentKey As String, ByVal documentNumber As Double, ByVal useControlCodes As Boolean, ByVal releaseLayout As Boolean, ByVal optionFlag As Boolean, ByRef message As String) As Boolean
        If layout Is Nothing Then layout = New PaymentSlip
        TryRenderLayout = layout.ExecuteFilteredQuery(documentKey, documentNumber, useControlCodes, releaseLayout, optionFlag, message)
        ' The release comes last, after the result text has been copied into message.
        message = layout.GetLastResult()
        If releaseLayout Then layout = Nothing
    End Function
    Public Function TryRenderLayout(ByRef layout As AccessKeyBuilder, ByVal documentKey As String, ByVal documentNumber As Double, ByVal useControlCodes As Boolean, ByVal releaseLayout As Boolean, ByVal optionFlag As Boolean, ByRef message As String) As Boolean
        If layout Is Nothing Then layout = New AccessKeyBuilder
        TryRenderLayout = layout.ExecuteFilteredQuery(documentKey, documentNumber, useControlCodes, releaseLayout, optionFlag, message)
        ' Same pattern for AccessKeyBuilder: query, read GetLastResult, then release.
        message = layout.GetLastResult()
        If releaseLayout Then layout = Nothing
    End Function
    ''' <summary>
    ''' ClientLayout has a TryRenderLayout overload but no RenderLayout overload in this class.
    ''' </summary>
    Public Function TryRenderLayout(ByRef layout As ClientLayout, ByVal documentKey As String, ByVal documentNumber As Double, ByVal useControlCodes As Boolean, ByVal releaseLayout As Boolean, ByVal optionFlag As Boolean, ByRef message As String) As Boolean
        ' A ClientLayout variable passed as Nothing is replaced with a new ClientLayout, as in the
        ' other overloads.
        If layout Is Nothing Then layout = New ClientLayout
        TryRenderLayout = layout.ExecuteFilteredQuery(documentKey, documentNumber, useControlCodes, releaseLayout, optionFlag, message)
        ' message is overwritten with GetLastResult here, as in every overload except the BankSlip
        ' one.
        message = layout.GetLastResult()
        ' Clearing comes after GetLastResult, so the result text is already in message when the
        ' variable becomes Nothing.
        If releaseLayout Then layout = Nothing
    End Function
#End Region
End Class
