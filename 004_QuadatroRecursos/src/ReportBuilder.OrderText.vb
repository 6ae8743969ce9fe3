' Builds one record's fixed-width text report as a single string. Four queries keyed by `recordId`
' load a header row, the main item lines, the secondary item lines and the component lines. The
' method then appends these in order: header blocks, an item table with totals, a secondary-item
' table with totals, an optional component table, a summary table, the wrapped free-text note and
' a closing rule. After most lines it passes the growing text, `lineLimit`, `pageNumber` and
' `recordId` to `InsertNumberedMarker`, which keeps page numbering in step with the text. In print
' mode it wraps the result in printer control strings and updates the record in the database
' before returning.
Imports NORRARA
Imports NORRARA.Dados

Partial Public NotInheritable Class ReportBuilder
    ''' <summary>
    ''' The Boolean flags switch report parts on or off, one flag per part. `showValues` and
    ''' `hideCosts` together decide which money columns get titles and data. `showComponents` adds
    ''' two columns to the item table and a separate component table. The method returns the
    ''' finished text, or an empty string when the header query finds nothing or any error occurs.
    ''' </summary>
    Public Function BuildReport(ByVal recordId As Integer, ByVal printMode As Boolean, ByVal showLotInfo As Boolean, ByVal showItemCode As Boolean, ByVal showItemNote As Boolean, ByVal showValues As Boolean, ByVal showDescription As Boolean,
                                ByVal hideCosts As Boolean, ByVal showCustomerDetails As Boolean, ByVal showAddressDetails As Boolean, ByVal showFirstDetail As Boolean, ByVal showSecondDetail As Boolean, ByVal pageBreak As Boolean, ByVal showTypeDescription As Boolean,
                                ByVal showComponents As Boolean, ByVal showCustomerContact As Boolean, ByVal showPaymentMode As Boolean) As String
        ' Any run-time error, including one from the database calls or from reading a field, jumps
        ' to `Trata_Erro`. That handler shows the error and returns an empty string. Callers
        ' therefore see the same result for a failure as for a missing record.
        On Error GoTo Trata_Erro
        Dim header As Recordset = Nothing
        Dim items As Recordset = Nothing
        Dim components As Recordset = Nothing
        Dim secondaryItems As Recordset = Nothing
        Dim report As String = String.Empty
        Dim extraText As String = String.Empty
        ' `lineLimit` is computed once from `CalculateAvailableLines(0)` and then passed with
        ' `pageNumber` to every `InsertNumberedMarker` call. Page numbering starts at 1 for each
        ' report built.
        Dim lineLimit As Short = ReportHelper.CalculateAvailableLines(0)
        Dim pageNumber As Short = 1
        ' `lastIndex` is reused to grow the column arrays. `slack` holds the spare width used to
        ' centre the summary table. `lineIndex` walks the wrapped description and note lines.
        Dim lastIndex As Integer, slack As Integer, lineIndex As Integer
        Dim tableWidth As Short
        Dim usesFixedValue As Boolean
        ' `unitRate` and `itemValue` are recomputed for each main item row. `baseAmount` is an
        ' intermediate only used in the non-fixed branch of that calculation.
        Dim unitRate As Double, baseAmount As Double, itemValue As Double
        ' The main-item running totals are reset when the item table starts. `totalValue` and
        ' `totalItemValue` are later rescaled by the header percentage before they reach the
        ' summary table.
        Dim totalQuantity As Double, totalValue As Double, totalWeighted As Double, totalItemValue As Double
        Dim secondQuantity As Double, secondValue As Double, secondWeighted As Double
        Dim grossValue As Double, extraCosts As Double, otherCosts As Double
        Dim columnTitles() As String, columnFormats() As String, rowValues() As String
        Dim descriptionLines() As String, noteLines() As String
        Dim paymentMode As InstallmentData.PaymentMode
        ' These three flags together force `hideCosts` on, so the cost columns stay blank and the
        ' summary uses its shorter layout. For example, `showValues`=True, `hideCosts`=False and
        ' `showComponents`=True turn `hideCosts` to True. The warning box appears only in print
        ' mode. The change is otherwise silent.
        If showValues And Not hideCosts And showComponents Then
            If printMode Then Geral.MsgBox(StringResources.GetCachedString(1276316689), MsgBoxStyle.Exclamation, String.Empty)
            hideCosts = True
        End If
        ' A result of zero or less from the header query ends the method with an empty string
        ' before any text is built. The three detail queries below have their results ignored.
        ' Each later table checks its recordset for `Nothing` and for a row count above zero
        ' instead.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276317174) & recordId, header, String.Empty, True, String.Empty, False) <= 0 Then Return String.Empty
        AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276316394) & recordId & StringResources.GetCachedString(1276316236), items, String.Empty, True, String.Empty, False)
        AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276316617) & recordId & StringResources.GetCachedString(1276315789), components, String.Empty, True, String.Empty, False)
        AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276315762) & recordId & StringResources.GetCachedString(1276316157), secondaryItems, String.Empty, True, String.Empty, False)
        ' The address block comes first in the report. Only `showAddressDetails` is taken from the
        ' caller; the other options are fixed here.
        report &= ReportHelper.BuildAddressBlock(StringResources.GetCachedString(1276316025), False, True, True, False, showAddressDetails, True, False, String.Empty)
        ' `recordId` is formatted through a mask and padded with nine spaces. A header field
        ' follows, padded with ten spaces, so the fields sit side by side on one line.
        report &= StringResources.GetCachedString(1276848296) & Formatacao.FormatEx(CStr(recordId), StringResources.GetCachedString(1276848256), False, True, False, False) & Space(9)
        report &= StringResources.GetCachedString(1276315987) & Formatacao.FormatEx(CStr(header.Value(StringResources.GetCachedString(1276848371))), StringResources.GetCachedString(1276848256), False, True, False, False) & Space(10)
        ' The header field is used as a numeric key through `Val`. When a matching row exists, the
        ' looked-up field and the key itself are appended. Otherwise only the label is written, so
        ' a dangling key still prints a complete line.
        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276698553), StringResources.GetCachedString(1276644309) & Val(header.Value(StringResources.GetCachedString(1276698553))), True, StringResources.GetCachedString(1276682617)) Then
            report &= StringResources.GetCachedString(1276848229) & AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276698553), StringResources.GetCachedString(1276644309) & Val(header.Value(StringResources.GetCachedString(1276698553))), False) &
                StringResources.GetCachedString(1276641359) & Val(header.Value(StringResources.GetCachedString(1276698553))) & StringResources.GetCachedString(1276644587)
        Else
            report &= StringResources.GetCachedString(1276848229)
        End If
        report &= StringResources.GetCachedString(1276644135)
        ' The marker call follows each line terminator, so the page bookkeeping sees whole lines.
        InsertNumberedMarker(report, lineLimit, pageNumber, recordId)
        ' Both dates are written with the short date format and padded with ten spaces on the same
        ' line.
        report &= StringResources.GetCachedString(1276848325) & Formatacao.FormatEx(header.Value(StringResources.GetCachedString(1276822729)), Formatacao.FormatoDatas.DataCurta) & Space(10)
        report &= StringResources.GetCachedString(1276319403) & Formatacao.FormatEx(header.Value(StringResources.GetCachedString(1276848150)), Formatacao.FormatoDatas.DataCurta) & Space(10)
        ' A numeric field and a text field formatted to a 40-position mask share one line.
        report &= StringResources.GetCachedString(1276851544) & Val(header.Value(StringResources.GetCachedString(1276682548))) & StringResources.GetCachedString(1276681075) &
            Formatacao.FormatEx(CStr(header.Value(StringResources.GetCachedString(1276847271))), New String("@"c, 40) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276644135)
        InsertNumberedMarker(report, lineLimit, pageNumber, recordId)
        ' The customer key read here as `Val` of a header field is also used in the per-item code
        ' lookups further down. `showCustomerDetails` and `showCustomerContact` pass straight
        ' through to `BuildCustomerBlock`.
        report &= ReportHelper.BuildCustomerBlock(CInt(Val(header.Value(StringResources.GetCachedString(1276685264)))), StringResources.GetCachedString(1276829666), False, True, False, showCustomerDetails, False, showCustomerContact)
        ' This line is written only when the first field has text. The second field, with its own
        ' separator, is added only when it too has text.
        If header.ValueStr(StringResources.GetCachedString(1276305963)) <> String.Empty Then
            report &= StringResources.GetCachedString(1276319367) & header.ValueStr(StringResources.GetCachedString(1276305963)) &
                If(header.ValueStr(StringResources.GetCachedString(1276305934)) = String.Empty, String.Empty, StringResources.GetCachedString(1276305948) & header.ValueStr(StringResources.GetCachedString(1276305934))) & StringResources.GetCachedString(1276837057)
        End If
        ' The payment mode line needs both the caller's flag and the session feature flag. A mode
        ' of 0 prints nothing. `Installments` selects one text, and any other non-zero mode
        ' selects the other.
        If showPaymentMode AndAlso AppSession.Session.FeatureFlags.IsPaymentModeEnabled() Then
            paymentMode = InstallmentData.GetPaymentModeFor(header.ValueInteger(StringResources.GetCachedString(1276893498)))
            If paymentMode <> 0 Then
                report &= StringResources.GetCachedString(1276319386) & If(paymentMode = InstallmentData.PaymentMode.Installments, StringResources.GetCachedString(1276306340), StringResources.GetCachedString(1276306007)) & StringResources.GetCachedString(1276837057)
            End If
        End If
        ' Optional line, written only when this numeric header field is non-zero. It shows the
        ' number followed by a related text field.
        If Val(header.Value(StringResources.GetCachedString(1276682506))) <> 0 Then
            report &= StringResources.GetCachedString(1276854240) & Val(header.Value(StringResources.GetCachedString(1276682506))) & StringResources.GetCachedString(1276681075) & header.Value(StringResources.GetCachedString(1276319487)) & StringResources.GetCachedString(1276644135)
            InsertNumberedMarker(report, lineLimit, pageNumber, recordId)
        End If
        ' The type description comes from `AccountingRules.GetTypeDescription`, fed by two numeric
        ' header fields. It is included only when `showTypeDescription` is set.
        If showTypeDescription Then
            report &= StringResources.GetCachedString(1276319447) & AccountingRules.GetTypeDescription(CInt(Val(header.Value(StringResources.GetCachedString(1277120663)))), CInt(Val(header.Value(StringResources.GetCachedString(1276684334))))) & StringResources.GetCachedString(1276839933)
            InsertNumberedMarker(report, lineLimit, pageNumber, recordId)
        End If
        ' Only a positive key triggers the table lookup. Zero or a negative value skips the whole
        ' line.
        If Val(header.Value(StringResources.GetCachedString(1276685597))) > 0 Then
            report &= StringResources.GetCachedString(1276848193) & Val(header.Value(StringResources.GetCachedString(1276685597))) & StringResources.GetCachedString(1276681075) &
                AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276685597), StringResources.GetCachedString(1276644309) & Val(header.Value(StringResources.GetCachedString(1276685597))), False) & StringResources.GetCachedString(1276644135)
            InsertNumberedMarker(report, lineLimit, pageNumber, recordId)
        End If
        ' The field is trimmed only for the emptiness test. The untrimmed value is what gets
        ' printed.
        If Trim(header.Value(StringResources.GetCachedString(1277100764))) <> String.Empty Then
            report &= StringResources.GetCachedString(1276319276) & header.Value(StringResources.GetCachedString(1277100764)) & StringResources.GetCachedString(1276644135)
            InsertNumberedMarker(report, lineLimit, pageNumber, recordId)
        End If
        ' The code label and two header fields are left-aligned into 30-character slots, so this
        ' line keeps its width whatever their length.
        report &= StringResources.GetCachedString(1276848222) & AccountingRules.BuildCodeLabel(CInt(Val(header.Value(StringResources.GetCachedString(1276848566)))), False) &
            StringResources.GetCachedString(1276319236) & Formatacao.ImpEsp(CStr(header.Value(StringResources.GetCachedString(1276146269))), 30, Formatacao.IEsp.Esquerda, 2) &
            StringResources.GetCachedString(1276319330) & Formatacao.ImpEsp(CStr(header.Value(StringResources.GetCachedString(1276146252))), 30, Formatacao.IEsp.Esquerda, 2) & StringResources.GetCachedString(1276644135)
        InsertNumberedMarker(report, lineLimit, pageNumber, recordId)
        ' The report uses 134 characters as its full line width; every full rule and the summary
        ' centring below are measured against it.
        report &= New String("="c, 134) & StringResources.GetCachedString(1276644135)
        InsertNumberedMarker(report, lineLimit, pageNumber, recordId)

        ' The item table is built only when the items query returned rows. Its totals are zeroed
        ' here, so with no items they stay 0 for the summary.
        If items IsNot Nothing AndAlso items.RecordCount > 0 Then
            totalQuantity = 0 : totalValue = 0 : totalWeighted = 0 : totalItemValue = 0
            ' The table has nine columns. The three value columns get a placeholder title when
            ' `showValues` is off. The two cost columns get that placeholder when costs are hidden
            ' or values are off. For example, `showValues`=True with `hideCosts`=True gives seven
            ' real titles.
            columnTitles = {StringResources.GetCachedString(1276778758), StringResources.GetCachedString(1276819533), StringResources.GetCachedString(1276848519), StringResources.GetCachedString(1276847112),
                            If(showValues, StringResources.GetCachedString(1276848524), StringResources.GetCachedString(1276644140)),
                            If(showValues, StringResources.GetCachedString(1276848611), StringResources.GetCachedString(1276644140)),
                            If(showValues, StringResources.GetCachedString(1276849884), StringResources.GetCachedString(1276644140)),
                            If(hideCosts Or Not showValues, StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276848620)),
                            If(hideCosts Or Not showValues, StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276848577))}
            ' Each entry in `columnFormats` sets the width and alignment of the matching entry in
            ' `columnTitles`. The two arrays must keep the same length and order, because
            ' `BuildRowsText` pairs them by index.
            columnFormats = {New String("@"c, 13) & StringResources.GetCachedString(1276641638), New String("@"c, 37) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944),
                             StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedQuantityText(True, True),
                             StringResources.GetCachedString(1276842724) & ReportHelper.BuildRuleText(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True),
                             StringResources.GetCachedString(1276842724) & ReportHelper.BuildFooterDelimiter(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True)}
            ' With components shown, `UBound` is 8. Both arrays grow to indexes 9 and 10, giving
            ' 11 columns, and `ReDim Preserve` keeps the existing entries.
            If showComponents Then
                lastIndex = UBound(columnTitles)
                ReDim Preserve columnTitles(lastIndex + 2)
                columnTitles(lastIndex + 1) = StringResources.GetCachedString(1276145889)
                columnTitles(lastIndex + 2) = StringResources.GetCachedString(1276319345)
                ReDim Preserve columnFormats(lastIndex + 2)
                columnFormats(lastIndex + 1) = New String("@"c, 13) & StringResources.GetCachedString(1276641638)
                columnFormats(lastIndex + 2) = StringResources.GetCachedString(1276149530)
            End If
            ' The section title is centred with a width argument of 67, half the 134-character
            ' line width.
            report &= Formatacao.CentralizaTexto(StringResources.GetCachedString(1276848593), 67) & StringResources.GetCachedString(1276644135)
            InsertNumberedMarker(report, lineLimit, pageNumber, recordId)
            report &= New String("-"c, 134) & StringResources.GetCachedString(1276644135)
            InsertNumberedMarker(report, lineLimit, pageNumber, recordId)
            ' Passing `Nothing` for the values with the first flag `True` makes `BuildRowsText`
            ' produce the column title row. No marker call follows it directly; the next marker
            ' follows the dashed rule that comes after it.
            report &= ReportHelper.BuildRowsText(columnTitles, columnFormats, Nothing, True, True, False, 8, Nothing, False, True)
            report &= New String("-"c, 134) & StringResources.GetCachedString(1276644135)
            InsertNumberedMarker(report, lineLimit, pageNumber, recordId)

            ' Each row is built from the current record. `MoveNext` at the bottom of the loop is
            ' what advances toward `EOF`.
            Do Until items.EOF
                ' When `IsFeatureEnabled` is true, rate and item value are forced to 0, so both
                ' cost cells print blank and add nothing to `totalItemValue`.
                If FiscalItemRules.IsFeatureEnabled() Then
                    unitRate = 0
                    itemValue = 0
                Else
                    ' `usesFixedValue`, passed in with the item key, decides which of the two
                    ' formulas below gives the item value.
                    unitRate = FiscalItemRules.GetPreviousBalance(items.Value(StringResources.GetCachedString(1276842564)), String.Empty, 0, True, usesFixedValue)
                    If usesFixedValue Then
                        ' Fixed case: quantity times rate, rounded to 2 decimals. For example,
                        ' quantity 4 at rate 2.5 gives 10.
                        itemValue = Math.Round(Numeros.ValorNumerico(items.Value(StringResources.GetCachedString(1276847112))) * unitRate, 2)
                    Else
                        ' Non-fixed case: a default for the item key is resolved, with 100 passed
                        ' as the second argument. Two chained `CalculaPercentual` calls then
                        ' combine the row amount with that value and then with the rate.
                        baseAmount = FiscalItemRules.ResolveDefaultValue(items.Value(StringResources.GetCachedString(1276684478)), 100)
                        baseAmount = Numeros.CalculaPercentual(Numeros.ValorNumerico(items.Value(StringResources.GetCachedString(1276849739))), baseAmount, False, False)
                        itemValue = Numeros.CalculaPercentual(baseAmount, unitRate, False, False)
                    End If
                End If
                ' Each row adds its quantity and amount to the running totals. The weighted total
                ' adds quantity times one column times another column divided by 100. For example,
                ' 10, 5 and 20 add 10×5×0.2 = 10.
                totalQuantity += Numeros.ValorNumerico(items.Value(StringResources.GetCachedString(1276847112)))
                totalValue += Numeros.ValorNumerico(items.Value(StringResources.GetCachedString(1276849739)))
                totalWeighted += Numeros.ValorNumerico(items.Value(StringResources.GetCachedString(1276847112))) * Numeros.ValorNumerico(items.Value(StringResources.GetCachedString(1276848496))) * (Numeros.ValorNumerico(items.Value(StringResources.GetCachedString(1276848453))) / 100)
                totalItemValue += itemValue
                ' There are nine cells, in the same order as the titles. When the sixth cell has
                ' values shown, it uses a text field if that field is non-blank, and otherwise
                ' `ValueDouble` with 9. Each cost cell is blank when its number is zero or below,
                ' values are off, or costs are hidden.
                rowValues = {CStr(items.Value(StringResources.GetCachedString(1276684478))), CStr(items.Value(StringResources.GetCachedString(1276650351))), CStr(items.Value(StringResources.GetCachedString(1276843879))),
                             CStr(items.Value(StringResources.GetCachedString(1276847112))), CStr(If(showValues, items.Value(StringResources.GetCachedString(1276848496)), String.Empty)),
                             CStr(If(showValues, If(Trim(items.Value(StringResources.GetCachedString(1277121350))) = String.Empty, items.ValueDouble(StringResources.GetCachedString(1276848453), 9), items.Value(StringResources.GetCachedString(1277121350))), String.Empty)),
                             CStr(If(showValues, items.Value(StringResources.GetCachedString(1276849739)), String.Empty)),
                             CStr(If(unitRate <= 0 Or Not showValues Or hideCosts, String.Empty, unitRate)), CStr(If(itemValue <= 0 Or Not showValues Or hideCosts, String.Empty, itemValue))}
                ' The two component cells match the columns added to the header row. The second
                ' one prints blank when its `Val` is 0.
                If showComponents Then
                    lastIndex = UBound(rowValues)
                    ReDim Preserve rowValues(lastIndex + 2)
                    rowValues(lastIndex + 1) = CStr(items.Value(StringResources.GetCachedString(1276145889)))
                    rowValues(lastIndex + 2) = CStr(If(Val(items.Value(StringResources.GetCachedString(1276145697))) = 0, String.Empty, Val(items.Value(StringResources.GetCachedString(1276145697)))))
                End If
                ' Each item row is appended with the same titles and formats as the header row, so
                ' the columns line up.
                report &= ReportHelper.BuildRowsText(columnTitles, columnFormats, rowValues, False, True, False, 8, Nothing, False, True)
                InsertNumberedMarker(report, lineLimit, pageNumber, recordId)
                ' The item note is written as an extra row, with its prefix in the second column
                ' and blanks elsewhere, so it lines up under the description column.
                If showItemNote AndAlso Trim(items.Value(StringResources.GetCachedString(1276648922))) <> String.Empty Then
                    report &= ReportHelper.BuildRowsText(columnTitles, columnFormats, {String.Empty, CStr(StringResources.GetCachedString(1276848468) & items.Value(StringResources.GetCachedString(1276648922))), String.Empty, String.Empty, String.Empty,
                                                      String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty}, False, True, False, 8, Nothing, False, True)
                    InsertNumberedMarker(report, lineLimit, pageNumber, recordId)
                End If
                If showDescription AndAlso Trim(items.Value(StringResources.GetCachedString(1276644303))) <> String.Empty Then
                    ' The description is wrapped at 50 characters and split on the line
                    ' terminator. Each non-blank piece is trimmed and indented 15 spaces. The
                    ' marker call still runs for blank pieces that were skipped.
                    descriptionLines = Split(Formatacao.QuebraTexto(CStr(items.Value(StringResources.GetCachedString(1276644303))), 50, String.Empty, False), StringResources.GetCachedString(1276644135))
                    For lineIndex = 0 To UBound(descriptionLines)
                        If Trim(descriptionLines(lineIndex)) <> String.Empty Then
                            report &= Space(15) & Trim(descriptionLines(lineIndex)) & StringResources.GetCachedString(1276644135)
                        End If
                        InsertNumberedMarker(report, lineLimit, pageNumber, recordId)
                    Next
                End If
                ' Lot information appears only when its value is non-zero. The extra suffix is
                ' added only when the second value is above 0.
                If showLotInfo AndAlso Val(items.Value(StringResources.GetCachedString(1276848477))) <> 0 Then
                    report &= ReportHelper.BuildRowsText(columnTitles, columnFormats, {String.Empty, CStr(StringResources.GetCachedString(1276851885) & items.Value(StringResources.GetCachedString(1276848477)) &
                                                      If(Val(items.Value(StringResources.GetCachedString(1276145829))) <= 0, String.Empty, StringResources.GetCachedString(1276319300) & Val(items.Value(StringResources.GetCachedString(1276145829))))),
                                                      String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty}, False, True, False, 8, Nothing, False, True)
                    InsertNumberedMarker(report, lineLimit, pageNumber, recordId)
                End If
                ' An extra code is looked up for each item, keyed by item key and the header's
                ' customer key. Single quotes in the item key are doubled so they cannot end the
                ' literal in the lookup criteria.
                If showItemCode Then
                    extraText = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645010), StringResources.GetCachedString(1276645091),
                        StringResources.GetCachedString(1276645115) & Replace(items.Value(StringResources.GetCachedString(1276684478)) & String.Empty, "'", "''") & StringResources.GetCachedString(1276645067) & Val(header.Value(StringResources.GetCachedString(1276685264))), False))

                    If extraText <> String.Empty Then
                        report &= ReportHelper.BuildRowsText(columnTitles, columnFormats, {String.Empty, StringResources.GetCachedString(1276851847) & extraText, String.Empty, String.Empty, String.Empty,
                                                          String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty}, False, True, False, 8, Nothing, False, True)
                        InsertNumberedMarker(report, lineLimit, pageNumber, recordId)
                    End If
                End If
                ' `extraText` is cleared first because it still holds the code lookup result. Both
                ' detail fields then build up into one string that fills a single row.
                extraText = String.Empty
                If showFirstDetail AndAlso Trim(items.Value(StringResources.GetCachedString(1276842962))) <> String.Empty Then
                    extraText &= StringResources.GetCachedString(1276319313) & items.Value(StringResources.GetCachedString(1276842962))
                End If
                If showSecondDetail AndAlso Trim(items.Value(StringResources.GetCachedString(1276842785))) <> String.Empty Then
                    extraText &= StringResources.GetCachedString(1276319660) & items.Value(StringResources.GetCachedString(1276842785))
                End If
                If extraText <> String.Empty Then
                    report &= ReportHelper.BuildRowsText(columnTitles, columnFormats, {String.Empty, extraText, String.Empty, String.Empty, String.Empty,
                                                      String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty}, False, True, False, 8, Nothing, False, True)
                    InsertNumberedMarker(report, lineLimit, pageNumber, recordId)
                End If

                ' Advancing here, after every optional row for this item, keeps those rows
                ' directly under their item line.
                items.MoveNext()
            Loop
            ' The totals row is printed only when values are shown. It puts the weighted and
            ' amount totals in the value columns, and the item-value total unless costs are
            ' hidden. The whole row text then goes through one string replacement before it is
            ' appended.
            If showValues Then
                report &= Replace(ReportHelper.BuildRowsText(columnTitles, columnFormats, {String.Empty, StringResources.GetCachedString(1276851864), String.Empty, String.Empty, StringResources.GetCachedString(1276851941),
                           CStr(totalWeighted), CStr(totalValue), String.Empty, CStr(If(hideCosts, String.Empty, totalItemValue)), String.Empty, String.Empty}, False, True, False, 8, Nothing, False, True),
                           StringResources.GetCachedString(1276644595), StringResources.GetCachedString(1276641373))
            End If
            ' The closing rule for the item table is written whether or not the totals row was.
            report &= New String("="c, 134) & StringResources.GetCachedString(1276644135)
            InsertNumberedMarker(report, lineLimit, pageNumber, recordId)
        End If

        ' The secondary table has its own totals and only seven columns. It has no cost or
        ' component columns and computes no unit rate.
        If secondaryItems IsNot Nothing AndAlso secondaryItems.RecordCount > 0 Then
            secondQuantity = 0 : secondValue = 0 : secondWeighted = 0
            If showValues Then
                ' With values shown, the three value columns get real titles. Otherwise all three
                ' get the same placeholder title.
                columnTitles = {StringResources.GetCachedString(1276778758), StringResources.GetCachedString(1276819533), StringResources.GetCachedString(1276848519), StringResources.GetCachedString(1276847112),
                                StringResources.GetCachedString(1276848524), StringResources.GetCachedString(1276848611), StringResources.GetCachedString(1276849884)}
            Else
                columnTitles = {StringResources.GetCachedString(1276778758), StringResources.GetCachedString(1276819533), StringResources.GetCachedString(1276848519), StringResources.GetCachedString(1276847112),
                                StringResources.GetCachedString(1276864486), StringResources.GetCachedString(1276864486), StringResources.GetCachedString(1276864486)}
            End If
            ' Compared with the item table, the second column uses a 40-position mask, and the
            ' sixth column uses `BuildFooterDelimiter` in its format.
            columnFormats = {New String("@"c, 13) & StringResources.GetCachedString(1276641638), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944),
                             StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedQuantityText(True, True),
                             StringResources.GetCachedString(1276842724) & ReportHelper.BuildFooterDelimiter(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True)}
            report &= Formatacao.CentralizaTexto(StringResources.GetCachedString(1276851954), 67) & StringResources.GetCachedString(1276644135)
            InsertNumberedMarker(report, lineLimit, pageNumber, recordId)
            report &= New String("-"c, 134) & StringResources.GetCachedString(1276644135)
            InsertNumberedMarker(report, lineLimit, pageNumber, recordId)
            report &= ReportHelper.BuildRowsText(columnTitles, columnFormats, Nothing, True, True, False, 8, Nothing, False, True)
            report &= New String("-"c, 134) & StringResources.GetCachedString(1276644135)
            InsertNumberedMarker(report, lineLimit, pageNumber, recordId)
            ' The loop walks every secondary row, adding it to the secondary totals and printing
            ' its row.
            Do Until secondaryItems.EOF
                ' The totals use the same quantity, amount and weighted formulas as the main
                ' items, so the two tables' figures can be compared. Only `secondValue` reaches
                ' the summary table.
                secondQuantity += Numeros.ValorNumerico(secondaryItems.Value(StringResources.GetCachedString(1276847112)))
                secondValue += Numeros.ValorNumerico(secondaryItems.Value(StringResources.GetCachedString(1276849739)))
                secondWeighted += Numeros.ValorNumerico(secondaryItems.Value(StringResources.GetCachedString(1276847112))) * Numeros.ValorNumerico(secondaryItems.Value(StringResources.GetCachedString(1276848496))) * (Numeros.ValorNumerico(secondaryItems.Value(StringResources.GetCachedString(1276848453))) / 100)
                ' The sixth cell here always uses `ValueDouble` with 9. There is no text-field
                ' alternative as in the main item row.
                report &= ReportHelper.BuildRowsText(columnTitles, columnFormats, {CStr(secondaryItems.Value(StringResources.GetCachedString(1276684478))), CStr(secondaryItems.Value(StringResources.GetCachedString(1276650351))),
                      CStr(secondaryItems.Value(StringResources.GetCachedString(1276843879))), CStr(secondaryItems.Value(StringResources.GetCachedString(1276847112))),
                      CStr(If(showValues, secondaryItems.Value(StringResources.GetCachedString(1276848496)), String.Empty)), CStr(If(showValues, secondaryItems.ValueDouble(StringResources.GetCachedString(1276848453), 9), String.Empty)),
                      CStr(If(showValues, secondaryItems.Value(StringResources.GetCachedString(1276849739)), String.Empty))}, False, True, False, 8, Nothing, False, True)
                InsertNumberedMarker(report, lineLimit, pageNumber, recordId)
                ' The note, description and lot rows repeat the main-item logic, filling seven
                ' cells to match this table's column count.
                If showItemNote AndAlso Trim(secondaryItems.Value(StringResources.GetCachedString(1276648922))) <> String.Empty Then
                    report &= ReportHelper.BuildRowsText(columnTitles, columnFormats, {String.Empty, CStr(StringResources.GetCachedString(1276848468) & secondaryItems.Value(StringResources.GetCachedString(1276648922))),
                                                      String.Empty, String.Empty, String.Empty, String.Empty, String.Empty}, False, True, False, 8, Nothing, False, True)
                    InsertNumberedMarker(report, lineLimit, pageNumber, recordId)
                End If
                If showDescription AndAlso Trim(secondaryItems.Value(StringResources.GetCachedString(1276644303))) <> String.Empty Then
                    descriptionLines = Split(Formatacao.QuebraTexto(CStr(secondaryItems.Value(StringResources.GetCachedString(1276644303))), 50, String.Empty, False), StringResources.GetCachedString(1276644135))
                    For lineIndex = 0 To UBound(descriptionLines)
                        If Trim(descriptionLines(lineIndex)) <> String.Empty Then
                            report &= Space(15) & Trim(descriptionLines(lineIndex)) & StringResources.GetCachedString(1276644135)
                        End If
                        InsertNumberedMarker(report, lineLimit, pageNumber, recordId)
                    Next
                End If
                If showLotInfo AndAlso Val(secondaryItems.Value(StringResources.GetCachedString(1276848477))) <> 0 Then
                    report &= ReportHelper.BuildRowsText(columnTitles, columnFormats, {String.Empty, CStr(StringResources.GetCachedString(1276851885) & secondaryItems.Value(StringResources.GetCachedString(1276848477)) &
                                                      If(Val(secondaryItems.Value(StringResources.GetCachedString(1276145829))) <= 0, String.Empty, StringResources.GetCachedString(1276319300) & Val(secondaryItems.Value(StringResources.GetCachedString(1276145829))))),
                                                      String.Empty, String.Empty, String.Empty, String.Empty, String.Empty}, False, True, False, 8, Nothing, False, True)
                    InsertNumberedMarker(report, lineLimit, pageNumber, recordId)
                End If
                ' The code lookup reuses `extraText` and the header customer key as in the item
                ' loop. This table has no first- and second-detail rows.
                If showItemCode Then
                    extraText = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645010), StringResources.GetCachedString(1276645091),
                        StringResources.GetCachedString(1276645115) & Replace(secondaryItems.Value(StringResources.GetCachedString(1276684478)) & String.Empty, "'", "''") & StringResources.GetCachedString(1276645067) & Val(header.Value(StringResources.GetCachedString(1276685264))), False))
                    If extraText <> String.Empty Then
                        report &= ReportHelper.BuildRowsText(columnTitles, columnFormats, {String.Empty, StringResources.GetCachedString(1276851847) & extraText, String.Empty, String.Empty, String.Empty,
                                                          String.Empty, String.Empty, String.Empty}, False, True, False, 8, Nothing, False, True)
                        InsertNumberedMarker(report, lineLimit, pageNumber, recordId)
                    End If
                End If
                ' Advancing after the optional rows keeps them grouped under their secondary line.
                secondaryItems.MoveNext()
            Loop
            ' The totals row is filled up to the amount column and goes through the same
            ' replacement as the main totals row.
            If showValues Then
                report &= Replace(ReportHelper.BuildRowsText(columnTitles, columnFormats, {String.Empty, StringResources.GetCachedString(1276851864), String.Empty, String.Empty, StringResources.GetCachedString(1276851941),
                           CStr(secondWeighted), CStr(secondValue)}, False, True, False, 8, Nothing, False, True), StringResources.GetCachedString(1276644595), StringResources.GetCachedString(1276641373))
            End If
            report &= New String("="c, 134) & StringResources.GetCachedString(1276644135)
            InsertNumberedMarker(report, lineLimit, pageNumber, recordId)
        End If

        ' The component table appears only when the caller asked for components and the query
        ' returned rows. It has four columns: key, two text fields and quantity.
        If showComponents AndAlso (components IsNot Nothing AndAlso components.RecordCount > 0) Then
            columnTitles = {StringResources.GetCachedString(1276778758), StringResources.GetCachedString(1276819533), StringResources.GetCachedString(1276848519), StringResources.GetCachedString(1276847112)}
            columnFormats = {New String("@"c, 13) & StringResources.GetCachedString(1276641638), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276319640)}
            report &= Formatacao.CentralizaTexto(StringResources.GetCachedString(1276319724), 67) & StringResources.GetCachedString(1276644135)
            InsertNumberedMarker(report, lineLimit, pageNumber, recordId)
            report &= New String("-"c, 134) & StringResources.GetCachedString(1276644135)
            InsertNumberedMarker(report, lineLimit, pageNumber, recordId)
            report &= ReportHelper.BuildRowsText(columnTitles, columnFormats, Nothing, True, True, False, 8, Nothing, False, True)
            report &= New String("-"c, 134) & StringResources.GetCachedString(1276644135)
            InsertNumberedMarker(report, lineLimit, pageNumber, recordId)
            Do Until components.EOF
                ' The quantity cell goes through `Val`, so a non-numeric value prints as 0.
                report &= ReportHelper.BuildRowsText(columnTitles, columnFormats, {CStr(components.Value(StringResources.GetCachedString(1276145889))), CStr(components.Value(StringResources.GetCachedString(1276650351))),
                      CStr(components.Value(StringResources.GetCachedString(1276843879))), CStr(Val(components.Value(StringResources.GetCachedString(1276847112))))}, False, True, False, 8, Nothing, False, True)
                InsertNumberedMarker(report, lineLimit, pageNumber, recordId)
                components.MoveNext()
            Loop
            ' After the component rows, three fixed rows show header figures formatted to 3
            ' decimals. Each row goes through the same replacement as the totals rows. No marker
            ' call follows them until the closing rule.
            report &= Replace(ReportHelper.BuildRowsText(columnTitles, columnFormats, {String.Empty, StringResources.GetCachedString(1276319688), StringResources.GetCachedString(1276964131),
                CStr(Formatacao.FormatoNumero(Numeros.ValorNumerico(header.Value(StringResources.GetCachedString(1277124291))), 3))}, False, True, False, 8, Nothing, False, True), StringResources.GetCachedString(1276644595), StringResources.GetCachedString(1276641373))
            report &= Replace(ReportHelper.BuildRowsText(columnTitles, columnFormats, {String.Empty, StringResources.GetCachedString(1276319539), StringResources.GetCachedString(1276964131),
                CStr(Formatacao.FormatoNumero(Numeros.ValorNumerico(header.Value(StringResources.GetCachedString(1277124307))), 3))}, False, True, False, 8, Nothing, False, True), StringResources.GetCachedString(1276644595), StringResources.GetCachedString(1276641373))
            report &= Replace(ReportHelper.BuildRowsText(columnTitles, columnFormats, {String.Empty, StringResources.GetCachedString(1276319501), StringResources.GetCachedString(1276963539),
                CStr(Formatacao.FormatoNumero(Numeros.ValorNumerico(header.Value(StringResources.GetCachedString(1276146449))), 3))}, False, True, False, 8, Nothing, False, True), StringResources.GetCachedString(1276644595), StringResources.GetCachedString(1276641373))
            report &= New String("="c, 134) & StringResources.GetCachedString(1276644135)
            InsertNumberedMarker(report, lineLimit, pageNumber, recordId)
        End If
        ' All three totals are rescaled by the same header percentage through `CalculaPercentual`.
        ' This runs after the tables' totals rows were printed, so those rows show unscaled sums
        ' while the summary uses the scaled ones. It also runs when `showValues` is off, but only
        ' the summary uses the results.
        totalValue = Numeros.CalculaPercentual(totalValue, Numeros.ValorNumerico(header.Value(StringResources.GetCachedString(1277121366))), True, False)
        secondValue = Numeros.CalculaPercentual(secondValue, Numeros.ValorNumerico(header.Value(StringResources.GetCachedString(1277121366))), True, False)
        totalItemValue = Numeros.CalculaPercentual(totalItemValue, Numeros.ValorNumerico(header.Value(StringResources.GetCachedString(1277121366))), True, False)
        If showValues Then
            ' When the header percentage is above 0, the gross value is 100 × (a + b) / (100 −
            ' percentage), rounded to 2 decimals. For example, a + b = 90 at 10 gives 100. A
            ' percentage of 0 or less skips this whole line.
            If Numeros.ValorNumerico(header.Value(StringResources.GetCachedString(1277121366))) > 0 Then
                grossValue = Math.Round(100 * (Numeros.ValorNumerico(header.Value(StringResources.GetCachedString(1276119412))) + Numeros.ValorNumerico(header.Value(StringResources.GetCachedString(1277124150)))) / (100 - Numeros.ValorNumerico(header.Value(StringResources.GetCachedString(1277121366)))), 2)
                ' A blank text field prints the numeric percentage through a format mask.
                ' Otherwise the trimmed text is printed with one substring replaced.
                If Trim(header.Value(StringResources.GetCachedString(1277121350))) = String.Empty Then
                    report &= Space(14) & StringResources.GetCachedString(1276319588) &
                        Formatacao.FormatEx(CStr(grossValue), StringResources.GetCachedString(1276676894), False, True, False, False) & StringResources.GetCachedString(1276319575) &
                        Formatacao.FormatEx(CStr(Numeros.ValorNumerico(header.Value(StringResources.GetCachedString(1277121366)))), StringResources.GetCachedString(1276842724) & ReportHelper.BuildFooterDelimiter(True), False, True, False, False) & StringResources.GetCachedString(1276318849)
                Else
                    report &= Space(14) & StringResources.GetCachedString(1276319588) &
                    Formatacao.FormatEx(CStr(grossValue), StringResources.GetCachedString(1276676894), False, True, False, False) & StringResources.GetCachedString(1276319575) &
                    Replace(Trim(header.Value(StringResources.GetCachedString(1277121350))), StringResources.GetCachedString(1276919283), StringResources.GetCachedString(1276318870)) & StringResources.GetCachedString(1276318879)
                End If
                report &= New String("="c, 134) & StringResources.GetCachedString(1276644135)
                InsertNumberedMarker(report, lineLimit, pageNumber, recordId)
            End If
            ' The layout with hidden costs has 11 columns. The other layout has 14, adding the
            ' item-value, `extraCosts` and `otherCosts` columns before the grand total. In both,
            ' column 0 is a margin whose format is set from the spare width below.
            If hideCosts Then
                columnTitles = {String.Empty, StringResources.GetCachedString(1276851965), StringResources.GetCachedString(1276318959),
                      StringResources.GetCachedString(1276851909), StringResources.GetCachedString(1276851928), StringResources.GetCachedString(1276851758), StringResources.GetCachedString(1276851774),
                      StringResources.GetCachedString(1276851725), StringResources.GetCachedString(1276851808), StringResources.GetCachedString(1276318914), StringResources.GetCachedString(1276851965)}
                columnFormats = {String.Empty, StringResources.GetCachedString(1276676439), StringResources.GetCachedString(1276318934) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276207130) & ReportHelper.BuildDelimiterText(True),
                      StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True),
                      StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True),
                      StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True),
                      StringResources.GetCachedString(1276676439)}
            Else
                columnTitles = {String.Empty, StringResources.GetCachedString(1276851965), StringResources.GetCachedString(1276318959),
                       StringResources.GetCachedString(1276851909), StringResources.GetCachedString(1276851928), StringResources.GetCachedString(1276851758), StringResources.GetCachedString(1276851774),
                       StringResources.GetCachedString(1276851725), StringResources.GetCachedString(1276851808), StringResources.GetCachedString(1276851831), StringResources.GetCachedString(1276318941),
                       StringResources.GetCachedString(1276318769), StringResources.GetCachedString(1276318914), StringResources.GetCachedString(1276851965)}
                columnFormats = {String.Empty, StringResources.GetCachedString(1276676439), StringResources.GetCachedString(1276318934) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276207130) & ReportHelper.BuildDelimiterText(True),
                      StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True),
                      StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True),
                      StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True),
                      StringResources.GetCachedString(1276207130) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True),
                      StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276676439)}
            End If

            ' `tableWidth` is measured before the margin format is filled, while column 0 is still
            ' empty. For example, if the joined formats measure 100 characters with a
            ' one-character separator, `tableWidth` is 98 and `slack` is 134 − 101 = 33. The
            ' margin then becomes a 16-position mask, because `CInt(16.5)` rounds to even.
            tableWidth = Len(Join(columnFormats, StringResources.GetCachedString(1276679867))) - 2
            slack = 134 - Len(Join(columnFormats, StringResources.GetCachedString(1276679867)) & StringResources.GetCachedString(1276679867))
            If slack > 0 Then
                columnFormats(0) = New String("@"c, CInt(slack / 2)) & StringResources.GetCachedString(1276641638)
            Else
                ' With no spare width, the margin column stays empty and the table starts at the
                ' left edge.
                columnFormats(0) = String.Empty
            End If
            report &= Formatacao.CentralizaTexto(StringResources.GetCachedString(1276318731), 67) & StringResources.GetCachedString(1276644135)
            InsertNumberedMarker(report, lineLimit, pageNumber, recordId)
            report &= New String("-"c, 134) & StringResources.GetCachedString(1276644135)
            InsertNumberedMarker(report, lineLimit, pageNumber, recordId)
            report &= ReportHelper.BuildRowsText(columnTitles, columnFormats, Nothing, True, True, False, 8, Nothing, False, True)

            ' The dashed rule under the summary titles is as wide as the table and indented by
            ' half the spare width. Continuing the earlier example, 134 − 98 = 36 gives 18 spaces,
            ' then 98 dashes.
            slack = 134 - tableWidth
            If slack > 0 Then
                report &= Space(CInt(slack / 2)) & New String("-"c, tableWidth) & StringResources.GetCachedString(1276644135)
            Else
                report &= New String("-"c, tableWidth) & StringResources.GetCachedString(1276644135)
            End If
            InsertNumberedMarker(report, lineLimit, pageNumber, recordId)

            ' There is a single summary row. The grand total adds both scaled totals, the scaled
            ' item-value total and four header amounts. `totalItemValue` is included here even
            ' though its own column is not shown.
            If hideCosts Then
                report &= ReportHelper.BuildRowsText(columnTitles, columnFormats, {String.Empty, StringResources.GetCachedString(1276851965), CStr(Numeros.ValorNumerico(header.Value(StringResources.GetCachedString(1276146576)))),
                                  CStr(Numeros.ValorNumerico(header.Value(StringResources.GetCachedString(1276852153)))), CStr(Numeros.ValorNumerico(header.Value(StringResources.GetCachedString(1276852110)))),
                                  CStr(Numeros.ValorNumerico(header.Value(StringResources.GetCachedString(1276852194)))), CStr(totalValue), CStr(secondValue), CStr(totalValue + secondValue),
                                  CStr(totalValue + secondValue + totalItemValue + Numeros.ValorNumerico(header.Value(StringResources.GetCachedString(1276852153))) + Numeros.ValorNumerico(header.Value(StringResources.GetCachedString(1276852110))) +
                                       Numeros.ValorNumerico(header.Value(StringResources.GetCachedString(1276852194))) + Numeros.ValorNumerico(header.Value(StringResources.GetCachedString(1276146576)))),
                                  StringResources.GetCachedString(1276851965)}, False, True, False, 8, Nothing, False, True)
            Else
                ' In the full layout, `extraCosts` and `otherCosts` each get their own column. The
                ' grand total adds `otherCosts` but not `extraCosts`, on top of the same terms as
                ' the shorter layout.
                extraCosts = Numeros.ValorNumerico(header.Value(StringResources.GetCachedString(1276146464)))
                otherCosts = Numeros.ValorNumerico(header.Value(StringResources.GetCachedString(1276146632)))
                report &= ReportHelper.BuildRowsText(columnTitles, columnFormats, {String.Empty, StringResources.GetCachedString(1276851965), CStr(Numeros.ValorNumerico(header.Value(StringResources.GetCachedString(1276146576)))),
                                  CStr(Numeros.ValorNumerico(header.Value(StringResources.GetCachedString(1276852153)))), CStr(Numeros.ValorNumerico(header.Value(StringResources.GetCachedString(1276852110)))),
                                  CStr(Numeros.ValorNumerico(header.Value(StringResources.GetCachedString(1276852194)))), CStr(totalValue), CStr(secondValue), CStr(totalValue + secondValue),
                                  CStr(totalItemValue), CStr(extraCosts), CStr(otherCosts),
                                  CStr(totalValue + secondValue + totalItemValue + otherCosts + Numeros.ValorNumerico(header.Value(StringResources.GetCachedString(1276852153))) + Numeros.ValorNumerico(header.Value(StringResources.GetCachedString(1276852110))) +
                                       Numeros.ValorNumerico(header.Value(StringResources.GetCachedString(1276852194))) + Numeros.ValorNumerico(header.Value(StringResources.GetCachedString(1276146576)))),
                                  StringResources.GetCachedString(1276851965)}, False, True, False, 8, Nothing, False, True)
            End If

            ' This closing rule has no marker of its own; the marker call after the `End If`
            ' covers it and runs whether or not the summary was built.
            report &= New String("="c, 134) & StringResources.GetCachedString(1276644135)
        End If

        InsertNumberedMarker(report, lineLimit, pageNumber, recordId)
        ' The note section title and its dashed rule are written even when the note is empty.
        report &= Formatacao.CentralizaTexto(StringResources.GetCachedString(1276672639), 67) & StringResources.GetCachedString(1276644135)
        InsertNumberedMarker(report, lineLimit, pageNumber, recordId)
        report &= New String("-"c, 134) & StringResources.GetCachedString(1276644135)
        InsertNumberedMarker(report, lineLimit, pageNumber, recordId)

        ' The header note is trimmed and wrapped to the full 134-character width.
        extraText = Trim(header.Value(StringResources.GetCachedString(1276644303)))
        extraText = Formatacao.QuebraTexto(extraText, 134, String.Empty, False)
        ' `Replace` with start 1 replaces every occurrence in one pass. The loop repeats only
        ' while `InStr` still finds the string, so each occurrence ends up as the report's line
        ' terminator.
        Do Until InStr(1, extraText, StringResources.GetCachedString(1276644990)) = 0
            extraText = Replace(extraText, StringResources.GetCachedString(1276644990), StringResources.GetCachedString(1276644135), 1)
        Loop
        ' `Split` on an empty string gives one empty element, so an empty note still prints one
        ' blank line.
        noteLines = Split(extraText, StringResources.GetCachedString(1276644135))

        If noteLines IsNot Nothing AndAlso noteLines.Count > 0 Then
            ' Every piece is appended, including blank ones, and each is followed by a marker
            ' call. This keeps the page count in step with the lines written.
            For lineIndex = 0 To UBound(noteLines)
                report &= noteLines(lineIndex) & StringResources.GetCachedString(1276644135)
                InsertNumberedMarker(report, lineLimit, pageNumber, recordId)
            Next
        End If

        ' A full-width row of periods marks the end of the report text.
        report &= New String("."c, 134) & StringResources.GetCachedString(1276644135)
        InsertNumberedMarker(report, lineLimit, pageNumber, recordId)

        If printMode Then
            ' The printer control strings are put in front only after the whole text is built. The
            ' page-eject string is added at the end only when `pageBreak` is also set.
            report = _textPrinter.LinhaNormal & _textPrinter.Compactado & report
            If pageBreak Then report &= _textPrinter.SaltoPagina
        End If
        If printMode Then
            ' In print mode, the record keyed by `recordId` is updated once the text is complete.
            ' A failure earlier jumps to the handler before this, leaving the record as it was.
            AppSession.GetDatabase().TBAlteraRegistro(StringResources.GetCachedString(1276716633), StringResources.GetCachedString(1276318827), StringResources.GetCachedString(1276823411) & recordId, True, String.Empty)
        End If
        ' The recordset references are released before the successful return.
        header = Nothing
        items = Nothing
        secondaryItems = Nothing
        Return report
Trata_Erro:
        ' The error is shown through `Geral.ExibeErros`. The references are cleared and an empty
        ' string is returned in place of any partly built text.
        Geral.ExibeErros(Err.GetException(), String.Empty)
        header = Nothing
        items = Nothing
        secondaryItems = Nothing
        Return String.Empty
    End Function

End Class
