' Builds the item lines of a fiscal document from one sale record. It loads the sale's line rows
' with one query, retries with a second query when the first yields nothing, and walks the rows in
' order, appending one entry for each qualifying row. Marker rows never become entries; instead
' they switch the fiscalCode used by the rows after them and clear rateCode. For each entry it
' fills product data, then tax values chosen by whether the item is a service, the regime flags
' and a per-item code. The caller's document, retainedRate and hasPriorSt are updated in place
' through ByRef parameters.
Imports Microsoft.VisualBasic.CompilerServices

Partial Public NotInheritable Class FiscalNoteService
    ''' <summary>
    ''' Fills invoice.Entries from the sale's rows and sets invoice.ItemCount to the number of
    ''' entries written. When neither query returns rows, or no row qualifies, both are left as the
    ''' caller set them. isSimpleRegime picks the first tax branch, and useStandardRules lets a
    ''' simple-regime sale still take the credit lookup and keep the code-driven icms and st flags.
    ''' ipiClass is copied into ItemOrder only on entries that pass the hasIpi test. retainedRate is
    ''' raised from the first positive retained value only if it arrives at zero or below, and
    ''' hasPriorSt is only ever set True here, so callers must initialise both.
    ''' </summary>
    Private Sub AppendTaxItems(ByRef invoice As FiscalTextWriter.Document, ByRef sale As NORRARA.Dados.Recordset, ByVal isSimpleRegime As Boolean, ByVal ipiClass As Integer, ByRef retainedRate As Double, ByVal useStandardRules As Boolean, ByRef hasPriorSt As Boolean)
        Dim icmsValue As Double = 0
        Dim index As Integer
        Dim items As NORRARA.Dados.Recordset
        Dim taxCode As Integer
        Dim stMargin As Double
        Dim hasIcms As Boolean
        Dim stValue As Double
        Dim selectedCode, creditCode As Integer
        Dim stBase, icmsBase, stRetained, creditRate, icmsRate, baseReduction As Double
        Dim hasSt As Boolean
        Dim stRate As Double
        Dim isService As Boolean
        Dim originCode As String
        Dim hasCredit As Boolean
        Dim itemCode As String = String.Empty
        Dim fiscalCode As String = String.Empty
        ' usedFallback marks that rows came from the second query. From then on it fixes the
        ' product number, lets rows of kind 2 produce entries, and makes the first entry carry
        ' sale-level totals instead of per-item ones.
        Dim usedFallback As Boolean
        Dim simpleRate As Double
        Dim description As String
        Dim simpleValue, simpleBase, creditBase, ipiValue, ipiBase, ipiRate As Double
        Dim stModality As String
        Dim rateCode As Short
        Dim discountRate As Double
        Dim hasSimpleCredit As Boolean
        Dim codeSuffix As String = String.Empty

        description = String.Empty
        items = Nothing
        usedFallback = False

        ' The query text is assembled from cached fragments plus three sale values. The text value
        ' has its single quotes doubled so it can sit inside a quoted SQL literal, and the two
        ' other values go through NORRARA.Numeros.Val rather than being concatenated raw. A result
        ' of zero or below is treated as no rows and triggers the second query.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276384858) & Replace(CStr(sale.Value(StringResources.GetCachedString(1276846295)) & String.Empty), "'", "''") & StringResources.GetCachedString(1276885380) & StringResources.GetCachedString(1276385144) & NORRARA.Numeros.Val(CStr(sale.Value(StringResources.GetCachedString(1276647699)))) & StringResources.GetCachedString(1276384435) & NORRARA.Numeros.Val(CStr(sale.Value(StringResources.GetCachedString(1276685264)))) & StringResources.GetCachedString(1276384488) & StringResources.GetCachedString(1276384292), items, String.Empty, True, String.Empty, False) <= 0 Then
            ' The recordset is set back to Nothing before the retry, so the second call starts
            ' from Nothing rather than from whatever the failed call left in the ByRef argument.
            items = Nothing

            ' The second query reuses the same sale values and quoting but has different leading
            ' and trailing fragments. If it also returns zero or below, the method leaves before
            ' touching the document, so the loop below can rely on items being set.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276384280) & Replace(CStr(sale.Value(StringResources.GetCachedString(1276846295)) & String.Empty), "'", "''") & StringResources.GetCachedString(1276885380) & StringResources.GetCachedString(1276385144) & NORRARA.Numeros.Val(CStr(sale.Value(StringResources.GetCachedString(1276647699)))) & StringResources.GetCachedString(1276384435) & NORRARA.Numeros.Val(CStr(sale.Value(StringResources.GetCachedString(1276685264)))) & StringResources.GetCachedString(1276384547) & StringResources.GetCachedString(1276384292), items, String.Empty, True, String.Empty, False) <= 0 Then
                items = Nothing
                Exit Sub
            End If

            usedFallback = True
        End If

        ' originCode and stModality stay fixed for the whole loop; several tax-code cases below
        ' write them into Values.Ncm and Values.Gtin.
        originCode = StringResources.GetCachedString(1276963728)
        stModality = StringResources.GetCachedString(1276963833)
        ' fiscalCode and rateCode start from sale-level fields and carry over from row to row. A
        ' marker row replaces fiscalCode and zeroes rateCode for every row after it, and both
        ' values feed Product.CFOP and the credit-code lookup.
        fiscalCode = NORRARA.Formatacao.So_Numeros(CStr(sale.Value(StringResources.GetCachedString(1276712464))), False)
        ' CShort raises an OverflowException if the sale's value falls outside the Short range.
        rateCode = CShort(NORRARA.Numeros.Val(CStr(sale.Value(StringResources.GetCachedString(1276979125)))))
        ' index counts entries written, not rows read, so it is both the next array slot and the
        ' final ItemCount.
        index = 0

        ' Each row is visited once, in the order the query returned it; the row's kind field
        ' decides whether it is a marker, an entry or skipped.
        Do Until items.EOF
            ' Kind 1 is a marker row: it writes nothing to the document and only switches
            ' fiscalCode to the row's own code, passed through So_Numeros, with rateCode set to 0
            ' for later rows.
            If NORRARA.Numeros.Val(CStr(items.Value(StringResources.GetCachedString(1277086658)))) = 1 Then
                fiscalCode = NORRARA.Formatacao.So_Numeros(CStr(items.Value(StringResources.GetCachedString(1276684478))), False)
                rateCode = 0
            ElseIf NORRARA.Numeros.Val(CStr(items.Value(StringResources.GetCachedString(1277086658)))) = 0 Or (NORRARA.Numeros.Val(CStr(items.Value(StringResources.GetCachedString(1277086658)))) = 2 And usedFallback) Then
                ' ReDim Preserve grows the array to index + 1 slots and keeps the earlier entries;
                ' for the first entry it is called with 0, which gives a one-element array.
                ReDim Preserve invoice.Entries(index)
                ' The description joins the ConcatMatchingValues result for the sale key, the sale
                ' number and the item number with a cached separator and an item text field.
                description = ConcatMatchingValues(CStr(sale.Value(StringResources.GetCachedString(1276846295))), CInt(NORRARA.Numeros.Val(CStr(sale.Value(StringResources.GetCachedString(1276647699))))), CInt(NORRARA.Numeros.Val(CStr(items.Value(StringResources.GetCachedString(1277025947))))), String.Empty) & StringResources.GetCachedString(1276644595) & items.Value(StringResources.GetCachedString(1276648922))
                description = Trim(description)
                ' For example, a 620-character description is cut by Left to its first 500
                ' characters and trimmed again, so FullDescription never exceeds 500 characters;
                ' description is then cleared for the next row.
                invoice.Entries(index).Product.FullDescription = Trim(Left(description, 500))
                description = String.Empty

                ' Fallback rows are always treated as goods with a fixed product number; otherwise
                ' the service flag and the number come from the row.
                If usedFallback Then
                    isService = False
                    invoice.Entries(index).Product.Number = StringResources.GetCachedString(1276384542)
                Else
                    isService = (NORRARA.Numeros.Val(CStr(items.Value(StringResources.GetCachedString(1277124824)))) = 1)
                    invoice.Entries(index).Product.Number = CStr(items.Value(StringResources.GetCachedString(1276684478)))
                End If

                ' IsFree mirrors isService. The service list and city codes are read only for
                ' services; goods get 0 in both.
                invoice.Entries(index).Product.IsFree = isService

                If isService Then
                    invoice.Entries(index).Tax.ServiceListCode = CInt(NORRARA.Numeros.Val(CStr(items.Value(StringResources.GetCachedString(1277125448)))))
                    invoice.Entries(index).Tax.CityCode = CInt(NORRARA.Numeros.Val(CStr(items.Value(StringResources.GetCachedString(1277125464)))))
                Else
                    invoice.Entries(index).Tax.ServiceListCode = 0
                    invoice.Entries(index).Tax.CityCode = 0
                End If

                ' Product.Code takes the first non-blank of two item fields, checked in this order
                ' and passed through So_Numeros; when both are blank it is empty.
                If Trim(CStr(items.Value(StringResources.GetCachedString(1276842962)))) <> String.Empty Then
                    invoice.Entries(index).Product.Code = NORRARA.Formatacao.So_Numeros(Trim(CStr(items.Value(StringResources.GetCachedString(1276842962)))), False)
                ElseIf Trim(CStr(items.Value(StringResources.GetCachedString(1276842785)))) <> String.Empty Then
                    invoice.Entries(index).Product.Code = NORRARA.Formatacao.So_Numeros(Trim(CStr(items.Value(StringResources.GetCachedString(1276842785)))), False)
                Else
                    invoice.Entries(index).Product.Code = String.Empty
                End If

                invoice.Entries(index).Product.Ncm = CStr(items.Value(StringResources.GetCachedString(1276857142)))
                ' SplitCodeSuffix yields the item code used as Product.Source and, later, as the
                ' gate for the credit lookup. A blank code is replaced with a fixed value for
                ' services and for fallback rows. Non-fallback goods keep the blank, which later
                ' sends them to credit code 53.
                itemCode = AccountingRules.SplitCodeSuffix(Trim(CStr(items.Value(StringResources.GetCachedString(1276842564)))), codeSuffix)

                If Trim(itemCode) = String.Empty Then
                    If isService Then
                        itemCode = StringResources.GetCachedString(1276966439)
                    ElseIf usedFallback Then
                        itemCode = StringResources.GetCachedString(1276384616)
                    End If
                End If

                invoice.Entries(index).Product.Source = itemCode
                invoice.Entries(index).Product.CFOP = fiscalCode
                ' When the item's name is blank, Name falls back to a fixed cached text; in either
                ' case it is upper-cased.
                invoice.Entries(index).Product.Name = UCase(If(Trim(CStr(items.Value(StringResources.GetCachedString(1276843879)))) = String.Empty, StringResources.GetCachedString(1276641373), Trim(CStr(items.Value(StringResources.GetCachedString(1276843879))))))
                ' Quantity and UnitValue are read through the late-bound NORRARA.Numeros member,
                ' resolved at run time by NewLateBinding, then through the ReportHelper cell
                ' formatters, and are turned back into Double with CDbl.
                invoice.Entries(index).Product.Quantity = CDbl(ReportHelper.FormatUnitCell(CStr(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {items.Value(StringResources.GetCachedString(1276847112))}, Nothing, Nothing, Nothing)), String.Empty, True))
                invoice.Entries(index).Product.UnitValue = CDbl(ReportHelper.FormatQuantityCell(CStr(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {items.Value(StringResources.GetCachedString(1276854141))}, Nothing, Nothing, Nothing)), String.Empty, True))
                invoice.Entries(index).Product.Unit = String.Empty
                invoice.Entries(index).Product.Brand = String.Empty
                invoice.Entries(index).Product.Category = String.Empty
                invoice.Entries(index).Product.Supplier = String.Empty
                ' The item field read here also serves below as the base for icmsBase, creditBase,
                ' simpleBase and ipiBase. The discount amount and the product's IcmsRate, IpiRate
                ' and PisRate start at zero for every entry.
                invoice.Entries(index).Product.Discount = CDbl(ReportHelper.FormatTwoDecimals(CStr(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {items.Value(StringResources.GetCachedString(1276893796))}, Nothing, Nothing, Nothing)), String.Empty))
                invoice.Entries(index).Values.Discount.Amount = 0.0
                invoice.Entries(index).Product.IsService = True
                invoice.Entries(index).Product.IcmsRate = 0.0
                invoice.Entries(index).Product.IpiRate = 0.0

                ' A positive sale-level field produces a Surcharge from CalculaPercentual over the
                ' item field above and that sale value, formatted to two decimals; otherwise
                ' Surcharge is 0. The comparison with 0 is late-bound, on the Object that LateGet
                ' returns.
                If NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {sale.Value(StringResources.GetCachedString(1277121366))}, Nothing, Nothing, Nothing) > 0 Then
                    invoice.Entries(index).Product.Surcharge = CDbl(ReportHelper.FormatTwoDecimals(CStr(NORRARA.Numeros.CalculaPercentual(CDbl(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {items.Value(StringResources.GetCachedString(1276893796))}, Nothing, Nothing, Nothing)), CDbl(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {sale.Value(StringResources.GetCachedString(1277121366))}, Nothing, Nothing, Nothing)), False, True)), String.Empty))
                    ' For NetTotal output the surcharge is taken off Discount; for example, a
                    ' Discount of 100.00 with a Surcharge of 5.00 becomes 95.00. Other output
                    ' kinds keep the two values separate.
                    If invoice.Header.EmissionKind = OutputKind.NetTotal Then invoice.Entries(index).Product.Discount -= invoice.Entries(index).Product.Surcharge
                Else
                    invoice.Entries(index).Product.Surcharge = 0.0
                End If

                invoice.Entries(index).Product.PisRate = 0.0
                ' taxCode is read from the row for every entry, but in the fallback path the goods
                ' block below replaces it before it chooses the output case.
                taxCode = CInt(NORRARA.Numeros.Val(CStr(items.Value(StringResources.GetCachedString(1277124671)))))

                ' All tax work in this block is for goods only; services go to the shorter
                ' branches further down. The flags and amounts that follow are reset at the start
                ' of each goods entry.
                If Not isService Then
                    hasIcms = False
                    hasSt = False
                    icmsRate = 0
                    baseReduction = 0
                    stMargin = 0
                    stValue = 0
                    stRate = 0
                    icmsBase = 0
                    stBase = 0
                    stRetained = 0
                    creditBase = 0
                    creditRate = 0
                    hasCredit = False

                    ' Credit values are set one of three ways. Fallback rows take 99 when the
                    ' item's credit rate is positive and 53 otherwise, and their taxCode is forced
                    ' to 41. Rows that have an item code and are not in a plain simple regime take
                    ' the rate and look up the code. All other rows get 53 with a zero rate.
                    If usedFallback Then
                        If NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {items.Value(StringResources.GetCachedString(1277124201))}, Nothing, Nothing, Nothing) > 0 Then
                            creditCode = 99
                            hasCredit = True
                            creditRate = CDbl(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {items.Value(StringResources.GetCachedString(1277124201))}, Nothing, Nothing, Nothing))
                        Else
                            creditCode = 53
                            hasCredit = False
                            creditRate = 0
                        End If

                        taxCode = 41
                    ElseIf Trim(itemCode) <> String.Empty And (Not isSimpleRegime Or useStandardRules) Then
                        creditRate = CDbl(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {items.Value(StringResources.GetCachedString(1277124201))}, Nothing, Nothing, Nothing))

                        ' For example, a rate of 0 gives creditCode 53 and leaves hasCredit False.
                        ' A rate of 1.65 sets hasCredit, takes creditBase from the item value
                        ' through the late-bound Math member with 2, and reads the code from a
                        ' table whose criteria include fiscalCode and rateCode.
                        If creditRate <= 0 Then
                            creditCode = 53
                        Else
                            hasCredit = True
                            creditBase = CDbl(NewLateBinding.LateGet(Nothing, GetType(Math), StringResources.GetCachedString(1276848484), New Object() {NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {items.Value(StringResources.GetCachedString(1276893796))}, Nothing, Nothing, Nothing), 2}, Nothing, Nothing, Nothing))
                            creditCode = CInt(NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277085853), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & fiscalCode & StringResources.GetCachedString(1277086302) & rateCode, False)))

                            ' A lookup result of 0 or below becomes 50; the creditRate > 0 half of
                            ' the test is already true in this branch.
                            If creditCode <= 0 And creditRate > 0 Then creditCode = 50
                        End If
                    Else
                        creditCode = 53
                        creditRate = 0
                    End If

                    ' Maps taxCode to the icms and st flags. Codes not listed here leave both
                    ' flags False from the reset above. Codes 70 and 90 decide from data instead:
                    ' hasIcms from the item's rate field and hasSt from a sale-level field, each
                    ' passed through the late-bound Math member with 2 and compared with 0.
                    Select Case taxCode
                        Case 0
                            hasIcms = True
                        Case 10
                            hasIcms = True
                            hasSt = True
                        Case 20
                            hasIcms = True
                        Case 30
                            hasIcms = False
                            hasSt = True
                        Case 40
                            hasIcms = False
                        Case 41
                            hasIcms = False
                        Case 50
                            hasIcms = False
                        Case 51
                            hasIcms = True
                        Case 60
                            hasIcms = False
                            hasSt = True
                        Case 70
                            hasIcms = NewLateBinding.LateGet(Nothing, GetType(Math), StringResources.GetCachedString(1276848484), New Object() {NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {items.Value(StringResources.GetCachedString(1276842649))}, Nothing, Nothing, Nothing), 2}, Nothing, Nothing, Nothing) > 0
                            hasSt = NewLateBinding.LateGet(Nothing, GetType(Math), StringResources.GetCachedString(1276848484), New Object() {NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {sale.Value(StringResources.GetCachedString(1277124122))}, Nothing, Nothing, Nothing), 2}, Nothing, Nothing, Nothing) > 0
                        Case 90
                            hasIcms = NewLateBinding.LateGet(Nothing, GetType(Math), StringResources.GetCachedString(1276848484), New Object() {NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {items.Value(StringResources.GetCachedString(1276842649))}, Nothing, Nothing, Nothing), 2}, Nothing, Nothing, Nothing) > 0
                            hasSt = NewLateBinding.LateGet(Nothing, GetType(Math), StringResources.GetCachedString(1276848484), New Object() {NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {sale.Value(StringResources.GetCachedString(1277124122))}, Nothing, Nothing, Nothing), 2}, Nothing, Nothing, Nothing) > 0
                    End Select

                    ' A simple-regime sale without standard rules overrides whatever the code
                    ' chose: no icms, st on, no credit. The st values are still read only when the
                    ' item's own flag below equals 1.
                    If isSimpleRegime And Not useStandardRules Then
                        hasIcms = False
                        hasSt = True
                        hasCredit = False
                    End If

                    ' icmsBase comes from the item value field and icmsRate from the item rate
                    ' field, each through the Math member with 2. baseReduction is icmsBase as a
                    ' percentage of the unprocessed item value, and it is computed only when that
                    ' value is positive, which avoids dividing by zero.
                    If hasIcms Then
                        icmsBase = CDbl(NewLateBinding.LateGet(Nothing, GetType(Math), StringResources.GetCachedString(1276848484), New Object() {NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {items.Value(StringResources.GetCachedString(1276893796))}, Nothing, Nothing, Nothing), 2}, Nothing, Nothing, Nothing))
                        icmsRate = CDbl(NewLateBinding.LateGet(Nothing, GetType(Math), StringResources.GetCachedString(1276848484), New Object() {NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {items.Value(StringResources.GetCachedString(1276842649))}, Nothing, Nothing, Nothing), 2}, Nothing, Nothing, Nothing))

                        If NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {items.Value(StringResources.GetCachedString(1276893796))}, Nothing, Nothing, Nothing) > 0 Then
                            ' For example, an icmsBase of 150 against a value of 200 gives 150 *
                            ' 100 / 200 = 75. Cases 51, 70 and 90 then write 75 to UnitValue, and
                            ' cases 10, 20, 51, 70 and 90 write 100 - 75 = 25 to IcmsRate.
                            baseReduction = CDbl(NewLateBinding.LateGet(Nothing, GetType(Math), StringResources.GetCachedString(1276848484), New Object() {icmsBase * 100 / NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {items.Value(StringResources.GetCachedString(1276893796))}, Nothing, Nothing, Nothing), 2}, Nothing, Nothing, Nothing))
                        End If

                        ' icmsValue is the item's own amount field; it is not derived here from
                        ' icmsBase and icmsRate.
                        icmsValue = CDbl(NewLateBinding.LateGet(Nothing, GetType(Math), StringResources.GetCachedString(1276848484), New Object() {NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {items.Value(StringResources.GetCachedString(1277124106))}, Nothing, Nothing, Nothing), 2}, Nothing, Nothing, Nothing))
                    End If

                    ' AndAlso skips reading the item flag when hasSt is False. When the flag is
                    ' anything but 1, stBase, stRate, stMargin, stValue and stRetained stay at 0
                    ' from the reset, even if hasSt is True.
                    If hasSt AndAlso NORRARA.Numeros.Val(CStr(items.Value(StringResources.GetCachedString(1276842512)))) = 1 Then
                        stBase = CDbl(NewLateBinding.LateGet(Nothing, GetType(Math), StringResources.GetCachedString(1276848484), New Object() {NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {items.Value(StringResources.GetCachedString(1277125099))}, Nothing, Nothing, Nothing), 2}, Nothing, Nothing, Nothing))
                        stRate = CDbl(NewLateBinding.LateGet(Nothing, GetType(Math), StringResources.GetCachedString(1276848484), New Object() {NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {items.Value(StringResources.GetCachedString(1277085856))}, Nothing, Nothing, Nothing), 2}, Nothing, Nothing, Nothing))
                        stMargin = CDbl(NewLateBinding.LateGet(Nothing, GetType(Math), StringResources.GetCachedString(1276848484), New Object() {NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {items.Value(StringResources.GetCachedString(1277086546))}, Nothing, Nothing, Nothing), 2}, Nothing, Nothing, Nothing))
                        stValue = CDbl(NewLateBinding.LateGet(Nothing, GetType(Math), StringResources.GetCachedString(1276848484), New Object() {NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {items.Value(StringResources.GetCachedString(1277124122))}, Nothing, Nothing, Nothing), 2}, Nothing, Nothing, Nothing))
                        stRetained = CDbl(NewLateBinding.LateGet(Nothing, GetType(Math), StringResources.GetCachedString(1276848484), New Object() {NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {items.Value(StringResources.GetCachedString(1277125073))}, Nothing, Nothing, Nothing), 2}, Nothing, Nothing, Nothing))

                        ' retainedRate moves only from zero or below to the first positive
                        ' stRetained seen, and later items can't change it. For example, items
                        ' with 0, 12.5 and 7 set it to 12.5.
                        If retainedRate <= 0 AndAlso stRetained > 0 Then retainedRate = stRetained
                    End If

                    ' In fallback mode the first entry receives the sale-level totals and
                    ' re-derives taxCode from them. Every later entry has icmsValue, stValue and
                    ' creditRate zeroed, so each total appears only once.
                    If usedFallback Then
                        If index = 0 Then
                            ' These sale-level values are read through the late-bound Numeros
                            ' member only, without the Math call with 2 that the per-item reads
                            ' use.
                            icmsBase = CDbl(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {sale.Value(StringResources.GetCachedString(1276979173))}, Nothing, Nothing, Nothing))
                            icmsValue = CDbl(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {sale.Value(StringResources.GetCachedString(1277124106))}, Nothing, Nothing, Nothing))
                            stBase = CDbl(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {sale.Value(StringResources.GetCachedString(1277086546))}, Nothing, Nothing, Nothing))
                            stValue = CDbl(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {sale.Value(StringResources.GetCachedString(1277124122))}, Nothing, Nothing, Nothing))
                            creditRate = CDbl(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {sale.Value(StringResources.GetCachedString(1277124201))}, Nothing, Nothing, Nothing))

                            ' taxCode becomes 90 when the sale's icms value exceeds 0.01 and 41
                            ' otherwise, and an st value above 0.01 then overrides either with 10.
                            ' For example, icms 18.00 with st 0 gives 90, icms 18.00 with st 4.50
                            ' gives 10, and both at 0 give 41. icmsRate here comes from
                            ' CalculaBasePercentual over the sale's base and icms value.
                            If icmsValue > 0.01 Then
                                taxCode = 90
                                hasIcms = True
                                icmsRate = CDbl(ReportHelper.FormatTwoDecimalsMasked(CStr(NORRARA.Numeros.CalculaBasePercentual(CDbl(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {sale.Value(StringResources.GetCachedString(1276979173))}, Nothing, Nothing, Nothing)), CDbl(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {sale.Value(StringResources.GetCachedString(1277124106))}, Nothing, Nothing, Nothing)))), String.Empty))
                            Else
                                taxCode = 41
                            End If

                            If stValue > 0.01 Then
                                taxCode = 10
                                hasSt = True
                            End If

                            ' A sale credit rate above 0.01 marks a credit with code 99. In all
                            ' three tests, amounts of 0.01 or less count as absent.
                            If creditRate > 0.01 Then
                                creditCode = 99
                                hasCredit = True
                            End If
                        Else
                            ' hasCredit, taxCode and hasIcms, as set earlier for this row, are
                            ' left as they were; only the amounts are cleared.
                            icmsValue = 0
                            stValue = 0
                            creditRate = 0
                        End If
                    End If

                    ' Output in the simple regime is driven by selectedCode, a copy of taxCode.
                    ' Only codes 101, 102, 103, 201, 202, 203, 300, 400, 500 and 900 write the
                    ' origin and the code; any other value leaves those fields unset on the entry.
                    If isSimpleRegime Then
                        simpleRate = 0
                        simpleValue = 0
                        selectedCode = taxCode
                        ' hasSimpleCredit is True only for 101 and 201. simpleBase is the item
                        ' value or, when the sale-level rate read into discountRate is positive,
                        ' the CalculaPercentual result over that value and rate. simpleRate is 0
                        ' when it feeds the CalculaPercentual call for simpleValue, and 0 is what
                        ' ConvertedQuantity receives.
                        hasSimpleCredit = (taxCode = 101 Or taxCode = 201)

                        If hasSimpleCredit Then
                            discountRate = CDbl(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {sale.Value(StringResources.GetCachedString(1277121366))}, Nothing, Nothing, Nothing))
                            simpleBase = 0

                            If discountRate > 0 Then
                                simpleBase = NORRARA.Numeros.CalculaPercentual(CDbl(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {items.Value(StringResources.GetCachedString(1276893796))}, Nothing, Nothing, Nothing)), discountRate, True, False)
                            Else
                                simpleBase = CDbl(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {items.Value(StringResources.GetCachedString(1276893796))}, Nothing, Nothing, Nothing))
                            End If

                            simpleRate = 0
                            simpleValue = NORRARA.Numeros.ValEx(ReportHelper.FormatTwoDecimals(CStr(NORRARA.Numeros.CalculaPercentual(simpleBase, simpleRate, False, False)), String.Empty), NORRARA.Numeros.TiposNumerosValEx.Padrao)
                        Else
                            simpleRate = 0
                            simpleValue = 0
                        End If

                        Select Case selectedCode
                            Case 101
                                invoice.Entries(index).Values.CstOrigin = CShort(NORRARA.Numeros.Val(CStr(items.Value(StringResources.GetCachedString(1276650324)))))
                                invoice.Entries(index).Values.Code = StringResources.GetCachedString(1276382099)
                                invoice.Entries(index).Values.ConvertedQuantity = CDbl(ReportHelper.FormatTwoDecimals(CStr(simpleRate), String.Empty))
                                invoice.Entries(index).Values.ConvertedAmount = CDbl(ReportHelper.FormatTwoDecimals(CStr(simpleValue), String.Empty))

                            ' These codes write taxCode itself as the code text, whereas 101, 201,
                            ' 500 and 900 use fixed cached texts.
                            Case 102, 103, 300, 400
                                invoice.Entries(index).Values.CstOrigin = CShort(NORRARA.Numeros.Val(CStr(items.Value(StringResources.GetCachedString(1276650324)))))
                                invoice.Entries(index).Values.Code = CStr(selectedCode)

                            ' 201 carries both the st detail and the simple-credit values; 202 and
                            ' 203 write the same st detail but not ConvertedQuantity or
                            ' ConvertedAmount. PisRate is 100 minus stMargin, so a margin of 40
                            ' gives 60.
                            Case 201
                                invoice.Entries(index).Values.CstOrigin = CShort(NORRARA.Numeros.Val(CStr(items.Value(StringResources.GetCachedString(1276650324)))))
                                invoice.Entries(index).Values.Code = StringResources.GetCachedString(1276382105)
                                invoice.Entries(index).Values.Gtin = StringResources.GetCachedString(1276963833)
                                invoice.Entries(index).Values.IpiBase = CDbl(ReportHelper.FormatTwoDecimals(CStr(stRetained), String.Empty))
                                invoice.Entries(index).Values.IcmsStBase = CDbl(ReportHelper.FormatTwoDecimals(CStr(stMargin), String.Empty))
                                invoice.Entries(index).Values.PisBase = CDbl(ReportHelper.FormatTwoDecimals(CStr(stBase), String.Empty))
                                invoice.Entries(index).Values.CofinsRate = CDbl(ReportHelper.FormatTwoDecimals(CStr(stRate), String.Empty))
                                invoice.Entries(index).Values.PisAmount = CDbl(ReportHelper.FormatTwoDecimals(CStr(stValue), String.Empty))
                                invoice.Entries(index).Values.PisRate = CDbl(ReportHelper.FormatTwoDecimals(CStr(100 - stMargin), String.Empty))
                                invoice.Entries(index).Values.ConvertedQuantity = CDbl(ReportHelper.FormatTwoDecimals(CStr(simpleRate), String.Empty))
                                invoice.Entries(index).Values.ConvertedAmount = CDbl(ReportHelper.FormatTwoDecimals(CStr(simpleValue), String.Empty))

                            Case 202, 203
                                invoice.Entries(index).Values.CstOrigin = CShort(NORRARA.Numeros.Val(CStr(items.Value(StringResources.GetCachedString(1276650324)))))
                                invoice.Entries(index).Values.Code = CStr(selectedCode)
                                invoice.Entries(index).Values.Gtin = StringResources.GetCachedString(1276963833)
                                invoice.Entries(index).Values.IpiBase = CDbl(ReportHelper.FormatTwoDecimals(CStr(stRetained), String.Empty))
                                invoice.Entries(index).Values.IcmsStBase = CDbl(ReportHelper.FormatTwoDecimals(CStr(stMargin), String.Empty))
                                invoice.Entries(index).Values.PisBase = CDbl(ReportHelper.FormatTwoDecimals(CStr(stBase), String.Empty))
                                invoice.Entries(index).Values.CofinsRate = CDbl(ReportHelper.FormatTwoDecimals(CStr(stRate), String.Empty))
                                invoice.Entries(index).Values.PisAmount = CDbl(ReportHelper.FormatTwoDecimals(CStr(stValue), String.Empty))
                                invoice.Entries(index).Values.PisRate = CDbl(ReportHelper.FormatTwoDecimals(CStr(100 - stMargin), String.Empty))

                            ' 500 writes only the st base and value, and raises hasPriorSt for the
                            ' caller.
                            Case 500
                                invoice.Entries(index).Values.CstOrigin = CShort(NORRARA.Numeros.Val(CStr(items.Value(StringResources.GetCachedString(1276650324)))))
                                invoice.Entries(index).Values.Code = StringResources.GetCachedString(1276380290)
                                invoice.Entries(index).Values.PisBase = CDbl(ReportHelper.FormatTwoDecimals(CStr(stBase), String.Empty))
                                invoice.Entries(index).Values.PisAmount = CDbl(ReportHelper.FormatTwoDecimals(CStr(stValue), String.Empty))
                                hasPriorSt = True

                            ' 900 writes the icms base, rate and value together with the st detail
                            ' and the simple-credit values.
                            Case 900
                                invoice.Entries(index).Values.CstOrigin = CShort(NORRARA.Numeros.Val(CStr(items.Value(StringResources.GetCachedString(1276650324)))))
                                invoice.Entries(index).Values.Code = StringResources.GetCachedString(1276382183)
                                invoice.Entries(index).Values.Ncm = originCode
                                invoice.Entries(index).Values.IcmsBase = CDbl(ReportHelper.FormatTwoDecimals(CStr(icmsBase), String.Empty))
                                invoice.Entries(index).Values.IpiRate = CDbl(ReportHelper.FormatTwoDecimals(CStr(icmsRate), String.Empty))
                                invoice.Entries(index).Values.IcmsAmount = CDbl(ReportHelper.FormatTwoDecimals(CStr(icmsValue), String.Empty))
                                invoice.Entries(index).Values.Gtin = StringResources.GetCachedString(1276963833)
                                invoice.Entries(index).Values.IpiBase = CDbl(ReportHelper.FormatTwoDecimals(CStr(stRetained), String.Empty))
                                invoice.Entries(index).Values.IcmsStBase = CDbl(ReportHelper.FormatTwoDecimals(CStr(stMargin), String.Empty))
                                invoice.Entries(index).Values.PisBase = CDbl(ReportHelper.FormatTwoDecimals(CStr(stBase), String.Empty))
                                invoice.Entries(index).Values.CofinsRate = CDbl(ReportHelper.FormatTwoDecimals(CStr(stRate), String.Empty))
                                invoice.Entries(index).Values.PisAmount = CDbl(ReportHelper.FormatTwoDecimals(CStr(stValue), String.Empty))
                                invoice.Entries(index).Values.PisRate = CDbl(ReportHelper.FormatTwoDecimals(CStr(100 - stMargin), String.Empty))
                                invoice.Entries(index).Values.ConvertedQuantity = CDbl(ReportHelper.FormatTwoDecimals(CStr(simpleRate), String.Empty))
                                invoice.Entries(index).Values.ConvertedAmount = CDbl(ReportHelper.FormatTwoDecimals(CStr(simpleValue), String.Empty))
                        End Select
                    ElseIf hasIcms Or hasSt Then
                        Select Case taxCode
                            Case 0
                                invoice.Entries(index).Values.CstOrigin = CShort(NORRARA.Numeros.Val(CStr(items.Value(StringResources.GetCachedString(1276650324)))))
                                invoice.Entries(index).Values.Code = StringResources.GetCachedString(1276676991)
                                invoice.Entries(index).Values.Ncm = originCode
                                invoice.Entries(index).Values.IcmsBase = CDbl(ReportHelper.FormatTwoDecimals(CStr(icmsBase), String.Empty))
                                invoice.Entries(index).Values.IpiRate = CDbl(ReportHelper.FormatTwoDecimals(CStr(icmsRate), String.Empty))
                                invoice.Entries(index).Values.IcmsAmount = CDbl(ReportHelper.FormatTwoDecimals(CStr(icmsValue), String.Empty))

                            ' 10 writes the icms group, the st group and both rates computed as
                            ' 100 minus a percentage.
                            Case 10
                                invoice.Entries(index).Values.CstOrigin = CShort(NORRARA.Numeros.Val(CStr(items.Value(StringResources.GetCachedString(1276650324)))))
                                invoice.Entries(index).Values.Code = StringResources.GetCachedString(1276962854)
                                invoice.Entries(index).Values.Ncm = originCode
                                invoice.Entries(index).Values.IcmsBase = CDbl(ReportHelper.FormatTwoDecimals(CStr(icmsBase), String.Empty))
                                invoice.Entries(index).Values.IpiRate = CDbl(ReportHelper.FormatTwoDecimals(CStr(icmsRate), String.Empty))
                                invoice.Entries(index).Values.IcmsAmount = CDbl(ReportHelper.FormatTwoDecimals(CStr(icmsValue), String.Empty))
                                invoice.Entries(index).Values.Gtin = StringResources.GetCachedString(1276963833)
                                invoice.Entries(index).Values.IpiBase = CDbl(ReportHelper.FormatTwoDecimals(CStr(stRetained), String.Empty))
                                invoice.Entries(index).Values.IcmsStBase = CDbl(ReportHelper.FormatTwoDecimals(CStr(stMargin), String.Empty))
                                invoice.Entries(index).Values.PisBase = CDbl(ReportHelper.FormatTwoDecimals(CStr(stBase), String.Empty))
                                invoice.Entries(index).Values.CofinsRate = CDbl(ReportHelper.FormatTwoDecimals(CStr(stRate), String.Empty))
                                invoice.Entries(index).Values.PisAmount = CDbl(ReportHelper.FormatTwoDecimals(CStr(stValue), String.Empty))
                                invoice.Entries(index).Values.IcmsRate = CDbl(ReportHelper.FormatTwoDecimals(CStr(100 - baseReduction), String.Empty))
                                invoice.Entries(index).Values.PisRate = CDbl(ReportHelper.FormatTwoDecimals(CStr(100 - stMargin), String.Empty))

                            Case 20
                                invoice.Entries(index).Values.CstOrigin = CShort(NORRARA.Numeros.Val(CStr(items.Value(StringResources.GetCachedString(1276650324)))))
                                invoice.Entries(index).Values.Code = StringResources.GetCachedString(1276382189)
                                invoice.Entries(index).Values.Ncm = originCode
                                invoice.Entries(index).Values.IcmsBase = CDbl(ReportHelper.FormatTwoDecimals(CStr(icmsBase), String.Empty))
                                invoice.Entries(index).Values.IpiRate = CDbl(ReportHelper.FormatTwoDecimals(CStr(icmsRate), String.Empty))
                                invoice.Entries(index).Values.IcmsAmount = CDbl(ReportHelper.FormatTwoDecimals(CStr(icmsValue), String.Empty))
                                invoice.Entries(index).Values.IcmsRate = CDbl(ReportHelper.FormatTwoDecimals(CStr(100 - baseReduction), String.Empty))

                            ' 30 writes the st group without the icms amounts.
                            Case 30
                                invoice.Entries(index).Values.CstOrigin = CShort(NORRARA.Numeros.Val(CStr(items.Value(StringResources.GetCachedString(1276650324)))))
                                invoice.Entries(index).Values.Code = StringResources.GetCachedString(1276382202)
                                invoice.Entries(index).Values.Ncm = originCode
                                invoice.Entries(index).Values.IpiBase = CDbl(ReportHelper.FormatTwoDecimals(CStr(stRetained), String.Empty))
                                invoice.Entries(index).Values.IcmsStBase = CDbl(ReportHelper.FormatTwoDecimals(CStr(stMargin), String.Empty))
                                invoice.Entries(index).Values.PisBase = CDbl(ReportHelper.FormatTwoDecimals(CStr(stBase), String.Empty))
                                invoice.Entries(index).Values.CofinsRate = CDbl(ReportHelper.FormatTwoDecimals(CStr(stRate), String.Empty))
                                invoice.Entries(index).Values.PisAmount = CDbl(ReportHelper.FormatTwoDecimals(CStr(stValue), String.Empty))
                                invoice.Entries(index).Values.PisRate = CDbl(ReportHelper.FormatTwoDecimals(CStr(100 - stMargin), String.Empty))

                            Case 40
                                invoice.Entries(index).Values.CstOrigin = CShort(NORRARA.Numeros.Val(CStr(items.Value(StringResources.GetCachedString(1276650324)))))
                                invoice.Entries(index).Values.Code = StringResources.GetCachedString(1276382147)

                            Case 41
                                invoice.Entries(index).Values.CstOrigin = CShort(NORRARA.Numeros.Val(CStr(items.Value(StringResources.GetCachedString(1276650324)))))
                                invoice.Entries(index).Values.Code = StringResources.GetCachedString(1277137807)

                            Case 50
                                invoice.Entries(index).Values.CstOrigin = CShort(NORRARA.Numeros.Val(CStr(items.Value(StringResources.GetCachedString(1276650324)))))
                                invoice.Entries(index).Values.Code = StringResources.GetCachedString(1276382152)

                            Case 51
                                invoice.Entries(index).Values.CstOrigin = CShort(NORRARA.Numeros.Val(CStr(items.Value(StringResources.GetCachedString(1276650324)))))
                                invoice.Entries(index).Values.Code = StringResources.GetCachedString(1276382161)
                                invoice.Entries(index).Values.Ncm = originCode
                                invoice.Entries(index).Values.UnitValue = CDbl(ReportHelper.FormatTwoDecimals(CStr(baseReduction), String.Empty))
                                invoice.Entries(index).Values.IcmsBase = CDbl(ReportHelper.FormatTwoDecimals(CStr(icmsBase), String.Empty))
                                invoice.Entries(index).Values.IpiRate = CDbl(ReportHelper.FormatTwoDecimals(CStr(icmsRate), String.Empty))
                                invoice.Entries(index).Values.IcmsAmount = CDbl(ReportHelper.FormatTwoDecimals(CStr(icmsValue), String.Empty))
                                invoice.Entries(index).Values.IcmsRate = CDbl(ReportHelper.FormatTwoDecimals(CStr(100 - baseReduction), String.Empty))

                            ' 60 writes only the st base and value, and raises hasPriorSt, as
                            ' simple code 500 does.
                            Case 60
                                invoice.Entries(index).Values.CstOrigin = CShort(NORRARA.Numeros.Val(CStr(items.Value(StringResources.GetCachedString(1276650324)))))
                                invoice.Entries(index).Values.Code = StringResources.GetCachedString(1276380296)
                                invoice.Entries(index).Values.PisBase = CDbl(ReportHelper.FormatTwoDecimals(CStr(stBase), String.Empty))
                                invoice.Entries(index).Values.PisAmount = CDbl(ReportHelper.FormatTwoDecimals(CStr(stValue), String.Empty))
                                hasPriorSt = True

                            ' 70 and 90 write the same fields: the icms group with baseReduction
                            ' in UnitValue, the st group with stModality in Gtin, and both rates
                            ' computed as 100 minus a percentage.
                            Case 70
                                invoice.Entries(index).Values.CstOrigin = CShort(NORRARA.Numeros.Val(CStr(items.Value(StringResources.GetCachedString(1276650324)))))
                                invoice.Entries(index).Values.Code = StringResources.GetCachedString(1276382174)
                                invoice.Entries(index).Values.Ncm = originCode
                                invoice.Entries(index).Values.UnitValue = CDbl(ReportHelper.FormatTwoDecimals(CStr(baseReduction), String.Empty))
                                invoice.Entries(index).Values.IcmsBase = CDbl(ReportHelper.FormatTwoDecimals(CStr(icmsBase), String.Empty))
                                invoice.Entries(index).Values.IpiRate = CDbl(ReportHelper.FormatTwoDecimals(CStr(icmsRate), String.Empty))
                                invoice.Entries(index).Values.IcmsAmount = CDbl(ReportHelper.FormatTwoDecimals(CStr(icmsValue), String.Empty))
                                invoice.Entries(index).Values.Gtin = stModality
                                invoice.Entries(index).Values.IpiBase = CDbl(ReportHelper.FormatTwoDecimals(CStr(stRetained), String.Empty))
                                invoice.Entries(index).Values.IcmsStBase = CDbl(ReportHelper.FormatTwoDecimals(CStr(stMargin), String.Empty))
                                invoice.Entries(index).Values.PisBase = CDbl(ReportHelper.FormatTwoDecimals(CStr(stBase), String.Empty))
                                invoice.Entries(index).Values.CofinsRate = CDbl(ReportHelper.FormatTwoDecimals(CStr(stRate), String.Empty))
                                invoice.Entries(index).Values.PisAmount = CDbl(ReportHelper.FormatTwoDecimals(CStr(stValue), String.Empty))
                                invoice.Entries(index).Values.IcmsRate = CDbl(ReportHelper.FormatTwoDecimals(CStr(100 - baseReduction), String.Empty))
                                invoice.Entries(index).Values.PisRate = CDbl(ReportHelper.FormatTwoDecimals(CStr(100 - stMargin), String.Empty))

                            Case 90
                                invoice.Entries(index).Values.CstOrigin = CShort(NORRARA.Numeros.Val(CStr(items.Value(StringResources.GetCachedString(1276650324)))))
                                invoice.Entries(index).Values.Code = StringResources.GetCachedString(1276381991)
                                invoice.Entries(index).Values.Ncm = originCode
                                invoice.Entries(index).Values.UnitValue = CDbl(ReportHelper.FormatTwoDecimals(CStr(baseReduction), String.Empty))
                                invoice.Entries(index).Values.IcmsBase = CDbl(ReportHelper.FormatTwoDecimals(CStr(icmsBase), String.Empty))
                                invoice.Entries(index).Values.IpiRate = CDbl(ReportHelper.FormatTwoDecimals(CStr(icmsRate), String.Empty))
                                invoice.Entries(index).Values.IcmsAmount = CDbl(ReportHelper.FormatTwoDecimals(CStr(icmsValue), String.Empty))
                                invoice.Entries(index).Values.Gtin = stModality
                                invoice.Entries(index).Values.IpiBase = CDbl(ReportHelper.FormatTwoDecimals(CStr(stRetained), String.Empty))
                                invoice.Entries(index).Values.IcmsStBase = CDbl(ReportHelper.FormatTwoDecimals(CStr(stMargin), String.Empty))
                                invoice.Entries(index).Values.PisBase = CDbl(ReportHelper.FormatTwoDecimals(CStr(stBase), String.Empty))
                                invoice.Entries(index).Values.CofinsRate = CDbl(ReportHelper.FormatTwoDecimals(CStr(stRate), String.Empty))
                                invoice.Entries(index).Values.PisAmount = CDbl(ReportHelper.FormatTwoDecimals(CStr(stValue), String.Empty))
                                invoice.Entries(index).Values.IcmsRate = CDbl(ReportHelper.FormatTwoDecimals(CStr(100 - baseReduction), String.Empty))
                                invoice.Entries(index).Values.PisRate = CDbl(ReportHelper.FormatTwoDecimals(CStr(100 - stMargin), String.Empty))
                        End Select
                    Else
                        ' With neither flag set, the entry gets the origin plus a code text: a
                        ' fixed cached text when taxCode is 0, and the number itself otherwise, so
                        ' 41 becomes "41".
                        invoice.Entries(index).Values.CstOrigin = CShort(NORRARA.Numeros.Val(CStr(items.Value(StringResources.GetCachedString(1276650324)))))
                        invoice.Entries(index).Values.Code = CStr(If(taxCode = 0, StringResources.GetCachedString(1277137807), CObj(taxCode)))
                    End If

                    ' In the simple regime CstCode is cleared. Otherwise, an entry with a credit
                    ' gets BenefitCode from a cached text through CInt and the code through
                    ' ImpZeros with 2, and an entry without a credit gets a fixed cached text.
                    If isSimpleRegime Then
                        invoice.Entries(index).Values.CstCode = String.Empty
                    ElseIf hasCredit Then
                        invoice.Entries(index).Values.BenefitCode = CInt(StringResources.GetCachedString(1276957535))

                        ' Only codes 0, 49, 50 and 99 also write the rate, base, unit-quantity
                        ' flag and exempt rate; any other credited code writes just CstCode. For
                        ' example, creditCode 50 with a rate of 1.65 writes 1.65 to FuelTax and
                        ' creditBase to IcmsDeferred. Code 53 never reaches this point, because
                        ' every path that sets 53 leaves hasCredit False.
                        If creditCode = 0 OrElse creditCode = 49 OrElse creditCode = 50 OrElse creditCode = 99 Then
                            invoice.Entries(index).Values.CstCode = NORRARA.Formatacao.ImpZeros(CStr(creditCode), 2, False, True, False)
                            invoice.Entries(index).Values.FuelTax = CDbl(ReportHelper.FormatTwoDecimals(CStr(creditRate), String.Empty))
                            invoice.Entries(index).Values.IcmsDeferred = CDbl(ReportHelper.FormatTwoDecimals(CStr(creditBase), String.Empty))
                            invoice.Entries(index).Values.UsesUnitQuantity = (NORRARA.Numeros.Val(CStr(items.Value(StringResources.GetCachedString(1276842590)))) = 1)
                            invoice.Entries(index).Values.ExemptRate = CDbl(ReportHelper.FormatTwoDecimals(CStr(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {items.Value(StringResources.GetCachedString(1276842891))}, Nothing, Nothing, Nothing)), String.Empty))
                        Else
                            invoice.Entries(index).Values.CstCode = NORRARA.Formatacao.ImpZeros(CStr(creditCode), 2, False, True, False)
                        End If
                    Else
                        invoice.Entries(index).Values.CstCode = StringResources.GetCachedString(1276384635)
                    End If
                ElseIf isSimpleRegime Then
                    invoice.Entries(index).Values.CstOrigin = CShort(NORRARA.Numeros.Val(CStr(items.Value(StringResources.GetCachedString(1276650324)))))

                    If fiscalCode = StringResources.GetCachedString(1277130777) OrElse fiscalCode = StringResources.GetCachedString(1277130852) Then
                        invoice.Entries(index).Values.Code = CStr(taxCode)
                    Else
                        invoice.Entries(index).Values.Code = CStr(400)
                    End If
                Else
                    invoice.Entries(index).Values.CstOrigin = CShort(NORRARA.Numeros.Val(CStr(items.Value(StringResources.GetCachedString(1276650324)))))
                    invoice.Entries(index).Values.Code = StringResources.GetCachedString(1277137807)
                End If

                ' This runs for goods and services alike. A positive item amount writes a code
                ' along with the base, the sale-level rate and the amount. The simple regime
                ' writes a different code with the same three values, even when the amount is
                ' zero. In any other case only a third code is written.
                If NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {items.Value(StringResources.GetCachedString(1277121432))}, Nothing, Nothing, Nothing) > 0 Then
                    invoice.Entries(index).Values.SimpleNationalCode = StringResources.GetCachedString(1277098514)
                    invoice.Entries(index).Values.StBase = CDbl(ReportHelper.FormatTwoDecimals(CStr(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {items.Value(StringResources.GetCachedString(1277125038))}, Nothing, Nothing, Nothing)), String.Empty))
                    invoice.Entries(index).Values.StRate = CDbl(ReportHelper.FormatTwoDecimals(CStr(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {sale.Value(StringResources.GetCachedString(1277123671))}, Nothing, Nothing, Nothing)), String.Empty))
                    invoice.Entries(index).Values.StValue = CDbl(ReportHelper.FormatTwoDecimals(CStr(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {items.Value(StringResources.GetCachedString(1277121432))}, Nothing, Nothing, Nothing)), String.Empty))
                ElseIf isSimpleRegime Then
                    invoice.Entries(index).Values.SimpleNationalCode = StringResources.GetCachedString(1276966439)
                    invoice.Entries(index).Values.StValue = CDbl(ReportHelper.FormatTwoDecimals(CStr(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {items.Value(StringResources.GetCachedString(1277121432))}, Nothing, Nothing, Nothing)), String.Empty))
                    invoice.Entries(index).Values.StBase = CDbl(ReportHelper.FormatTwoDecimals(CStr(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {items.Value(StringResources.GetCachedString(1277125038))}, Nothing, Nothing, Nothing)), String.Empty))
                    invoice.Entries(index).Values.StRate = CDbl(ReportHelper.FormatTwoDecimals(CStr(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {sale.Value(StringResources.GetCachedString(1277123671))}, Nothing, Nothing, Nothing)), String.Empty))
                Else
                    invoice.Entries(index).Values.SimpleNationalCode = StringResources.GetCachedString(1276382005)
                End If

                ' The second group follows the same three-way pattern: positive item amount,
                ' simple regime, or code only. The deductible value comes from the sale, and the
                ' other values come from the item.
                If NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {items.Value(StringResources.GetCachedString(1276379493))}, Nothing, Nothing, Nothing) > 0 Then
                    invoice.Entries(index).Values.IpiCode = StringResources.GetCachedString(1277098514)
                    invoice.Entries(index).Values.IpiUnitRate = CDbl(ReportHelper.FormatTwoDecimals(CStr(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {items.Value(StringResources.GetCachedString(1277125053))}, Nothing, Nothing, Nothing)), String.Empty))
                    invoice.Entries(index).Values.IpiDeductible = CDbl(ReportHelper.FormatTwoDecimals(CStr(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {sale.Value(StringResources.GetCachedString(1277124001))}, Nothing, Nothing, Nothing)), String.Empty))
                    invoice.Entries(index).Values.IpiValue = CDbl(ReportHelper.FormatTwoDecimals(CStr(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {items.Value(StringResources.GetCachedString(1276379493))}, Nothing, Nothing, Nothing)), String.Empty))
                ElseIf isSimpleRegime Then
                    invoice.Entries(index).Values.IpiCode = StringResources.GetCachedString(1276966439)
                    invoice.Entries(index).Values.IpiValue = CDbl(ReportHelper.FormatTwoDecimals(CStr(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {items.Value(StringResources.GetCachedString(1276379493))}, Nothing, Nothing, Nothing)), String.Empty))
                    invoice.Entries(index).Values.IpiUnitRate = CDbl(ReportHelper.FormatTwoDecimals(CStr(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {items.Value(StringResources.GetCachedString(1277125053))}, Nothing, Nothing, Nothing)), String.Empty))
                    invoice.Entries(index).Values.IpiDeductible = CDbl(ReportHelper.FormatTwoDecimals(CStr(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {sale.Value(StringResources.GetCachedString(1277124001))}, Nothing, Nothing, Nothing)), String.Empty))
                Else
                    invoice.Entries(index).Values.IpiCode = StringResources.GetCachedString(1276382005)
                End If

                ' ipiBase is 0 for goods and for rows whose flag field equals 1; only services
                ' with any other flag value use the item value. For example, a service row with
                ' flag 0 and value 300 gives an ipiBase of 300. ipiValue then comes from
                ' CalculaPercentual over 300 and the sale-level rate, formatted to two decimals
                ' and read back with ValEx.
                ipiBase = CDbl(If(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {items.Value(StringResources.GetCachedString(1276843162))}, Nothing, Nothing, Nothing) = 1 Or Not isService, 0, NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {items.Value(StringResources.GetCachedString(1276893796))}, Nothing, Nothing, Nothing)))
                ' ipiRate is one sale-level value, the same for every entry.
                ipiRate = CDbl(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {sale.Value(StringResources.GetCachedString(1277120765))}, Nothing, Nothing, Nothing))
                ipiValue = NORRARA.Numeros.ValEx(ReportHelper.FormatTwoDecimals(CStr(NORRARA.Numeros.CalculaPercentual(ipiBase, ipiRate, False, False)), String.Empty), NORRARA.Numeros.TiposNumerosValEx.Padrao)
                ' hasIpi needs all three conditions: a flag other than 1, a positive ipiValue and
                ' a service row. And evaluates every operand, so the flag field is read again
                ' here.
                Dim hasIpi As Boolean = CBool(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {items.Value(StringResources.GetCachedString(1276843162))}, Nothing, Nothing, Nothing) <> 1 And (ipiValue > 0) And isService)

                ' Services get one cached classification and goods an empty one. When hasIpi is
                ' True, a second cached value overrides it, and the import fields and ItemOrder
                ' are filled.
                If isService Then
                    invoice.Entries(index).Values.Classification = StringResources.GetCachedString(1276381367)
                Else
                    invoice.Entries(index).Values.Classification = String.Empty
                End If

                ' The three import fields receive ipiBase, ipiRate and ipiValue in that order,
                ' each formatted to two decimals.
                If hasIpi Then
                    invoice.Entries(index).Values.ImportTax = CDbl(ReportHelper.FormatTwoDecimals(CStr(ipiBase), String.Empty))
                    invoice.Entries(index).Values.ImportBase = CDbl(ReportHelper.FormatTwoDecimals(CStr(ipiRate), String.Empty))
                    invoice.Entries(index).Values.ImportRate = CDbl(ReportHelper.FormatTwoDecimals(CStr(ipiValue), String.Empty))
                    invoice.Entries(index).Values.ItemOrder = ipiClass
                    invoice.Entries(index).Values.Classification = StringResources.GetCachedString(1276989734)
                End If

                ' index and ItemCount advance only for rows that produced an entry, so ItemCount
                ' equals the array length after each one.
                index += 1
                invoice.ItemCount = index
            End If

            ' MoveNext runs for every row, including markers and skipped kinds, so the loop always
            ' reaches EOF.
            items.MoveNext()
        Loop

        ' Only the local reference to the recordset is cleared.
        items = Nothing
    End Sub
End Class
