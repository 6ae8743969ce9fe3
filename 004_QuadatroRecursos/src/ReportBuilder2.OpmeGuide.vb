' Builds HTML text for a guide identified by a code and a numeric log value. It runs SQL whose
' fixed parts come from StringResources.GetCachedString, then splices record fields, formatted
' values and cached markup fragments into one string. Both private BuildDocument overloads render
' one copy each: they read the same header query, list items from AccountingRules.LoadItemsByCode
' and add optional blocks, and the six-argument overload also runs a detail query and writes a
' dated footer. The public BuildSummary runs a different query and returns a shorter standalone
' page. All three return String.Empty when their query yields no rows or when an exception is
' caught and reported through ExibeErros.
Imports NORRARA.Dados
Imports NORRARA.Formatacao
Imports NORRARA.Geral
Imports NORRARA.Numeros
Imports NORRARA.Visual

Partial Public NotInheritable Class ReportBuilder2

#Region "Membros Públicos"

#Region "Guia de OPME"

#Region "Métodos"

    ''' <summary>
    ''' Returns the markup for one copy. copyIndex and copyCount decide which opening, separator and
    ''' closing fragments surround the body, while showUser and showNotes switch optional blocks on.
    ''' Markup is appended only when printMode equals 1; for any other mode the query still runs but
    ''' the method returns String.Empty. A call with seven arguments resolves to this overload
    ''' rather than the six-argument one.
    ''' </summary>
    Private Function BuildDocument(guideCode As String, logCode As Double,
                                   printMode As ModosImpressao, copyIndex As Short,
                                   copyCount As Short, showUser As Boolean, showNotes As Boolean) As String
        Dim html As String
        Dim records As Recordset
        Dim index As Short
        Dim items As List(Of PaymentEntry)

        Try
            records = Nothing
            html = String.Empty
            Dim item As PaymentEntry
            ' Worked example: with copyCount = 3, copyIndex 0 and 1 both give isFirstCopy True and
            ' copyIndex 2 gives False. A copyCount of 0 or 1 makes every index count as first. Or
            ' evaluates both sides, which only costs one extra comparison here.
            Dim isFirstCopy As Boolean = (copyIndex <= 1) Or (copyCount <= 1)
            ' With copyCount = 3, copyIndex 2 or higher is last because 2 >= 3 - 1, while indexes
            ' 0 and 1 are not. With copyCount of 1 or less every copy is also last, so a single
            ' copy gets both the opening and the closing fragments.
            Dim isLastCopy As Boolean = (copyIndex >= (copyCount - 1)) Or (copyCount <= 1)
            Dim database As BaseDadosX = AppSession.GetDatabase()

            ' The key from EnderecoService.BuildKeyString is built with entity and record type
            ' both cast from 1 and spliced between cached SQL fragments. logCode is rendered by
            ' ValExStr, and guideCode has each apostrophe doubled so a code containing one does
            ' not end the SQL literal early. The six-argument overload builds the identical text,
            ' and both renderings read the same header fields only while these two builds stay
            ' alike.
            Dim sql As String = StringResources.GetCachedString(1276878818) &
                                EnderecoService.BuildKeyString(StringResources.GetCachedString(1276858089),
                                                               CType(1, EnderecoService.TipoEntidade),
                                                               CType(1, EnderecoService.TipoRegistro)) &
                                StringResources.GetCachedString(1276874031) & ValExStr(logCode, True) &
                                StringResources.GetCachedString(1276873704) &
                                Replace(guideCode, "'", "''") & StringResources.GetCachedString(1276645316)

            Dim errorText As String = String.Empty
            ' A result of zero or less from TBExecutaSql ends the method with String.Empty before
            ' any markup is started. The caller therefore cannot tell a missing guide from a
            ' failed query by the return value alone.
            If database.TBExecutaSql(sql, records, errorText, True, String.Empty, False) <= 0 Then Return String.Empty

            ' printMode is compared with the literal 1, and every fragment below, including the
            ' closing one, is appended only inside this branch.
            If printMode = 1 Then
                ' The seven preamble fragments are written only for copies that count as first.
                ' html is assigned rather than appended on the first of them, which gives the same
                ' result because html starts as String.Empty.
                If isFirstCopy Then
                    html = StringResources.GetCachedString(1276878021)
                    html &= StringResources.GetCachedString(1276865113)
                    html &= StringResources.GetCachedString(1276870537)
                    html &= StringResources.GetCachedString(1276865524)
                    html &= StringResources.GetCachedString(1276865338)
                    html &= StringResources.GetCachedString(1276865406)
                    html &= StringResources.GetCachedString(1276864667)
                End If
                ' Worked example with copyCount = 4: copyIndex 3 gets this leading fragment.
                ' copyIndex 1 does not, because it already counts as first, and even indexes never
                ' do.
                If Not isFirstCopy Then
                    If (copyCount > 1) AndAlso (copyIndex Mod 2 <> 0) Then
                        html &= StringResources.GetCachedString(1276877886)
                    End If
                End If
                ' The address block comes from ReportHelper.BuildAddressBlock with a cached title
                ' and fixed flags; the recordset read above is not passed to it.
                html &= ReportHelper.BuildAddressBlock(StringResources.GetCachedString(1276877939), True, True, True, True, False, True, False, String.Empty)
                html &= StringResources.GetCachedString(1276877897)
                html &= StringResources.GetCachedString(1276878283)
                html &= StringResources.GetCachedString(1276878093)
                html &= StringResources.GetCachedString(1276878161)
                html &= StringResources.GetCachedString(1276877468)
                html &= StringResources.GetCachedString(1276845538)
                ' The first header cell combines a field passed through ValExStr, with one cached
                ' substring replaced by another, and guideCode trimmed and upper-cased, so " ab1 "
                ' prints as "AB1".
                html &= StringResources.GetCachedString(1276877350) &
                        Replace(CStr(ValExStr(records.Value(StringResources.GetCachedString(1276647699)))),
                                StringResources.GetCachedString(1276641373), StringResources.GetCachedString(1276641573)) &
                        StringResources.GetCachedString(1276877337) & Trim(UCase(guideCode)) &
                        StringResources.GetCachedString(1276679197)
                ' FormatEx is called with the same cached format string and flags here, for item
                ' amounts and for detail rows, so these places format numbers alike.
                html &= StringResources.GetCachedString(1276877350) &
                        FormatEx(CStr(records.Value(StringResources.GetCachedString(1276651479))),
                                 StringResources.GetCachedString(1276676894), False, True, False, False) &
                        StringResources.GetCachedString(1276679197)
                ' Both date cells use Formata_Data with format value 3 from FormatoDatas; the two
                ' calls differ only in the field they read.
                html &= StringResources.GetCachedString(1276877350) &
                        Formata_Data(records.Value(StringResources.GetCachedString(1276822729)), CType(3, FormatoDatas)) &
                        StringResources.GetCachedString(1276679197)
                html &= StringResources.GetCachedString(1276877350) &
                        Formata_Data(records.Value(StringResources.GetCachedString(1276867942)), CType(3, FormatoDatas)) &
                        StringResources.GetCachedString(1276679197)
                html &= StringResources.GetCachedString(1276680144)
                html &= StringResources.GetCachedString(1276877419)
                html &= StringResources.GetCachedString(1276877713)
                html &= StringResources.GetCachedString(1276877621)
                html &= StringResources.GetCachedString(1276877641)

                ' Items are loaded by a separate call keyed by the same guideCode and logCode, not
                ' taken from the recordset. A Nothing or empty list produces one fallback fragment
                ' instead of item rows.
                items = AccountingRules.LoadItemsByCode(guideCode, logCode)
                If items IsNot Nothing AndAlso items.Count > 0 Then
                    For index = 0 To items.Count - 1
                        item = items(index)
                        ' Each item contributes two cells: Id and Description joined by a cached
                        ' separator, then Amount converted with CStr and formatted by FormatEx.
                        html &= StringResources.GetCachedString(1276876949) & item.Id &
                                StringResources.GetCachedString(1276651139) & item.Description &
                                StringResources.GetCachedString(1276679197)
                        html &= StringResources.GetCachedString(1276877004) &
                                FormatEx(CStr(item.Amount), StringResources.GetCachedString(1276676894), False, True, False, False) &
                                StringResources.GetCachedString(1276681040)
                        item = Nothing
                    Next
                Else
                    html &= StringResources.GetCachedString(1276876803)
                End If

                html &= StringResources.GetCachedString(1276876116)
                html &= StringResources.GetCachedString(1276876880)
                html &= StringResources.GetCachedString(1276875457)
                html &= StringResources.GetCachedString(1276877254)
                ' Val turns the second field into a number before concatenation, so a non-numeric
                ' value prints as 0 and "12abc" prints as 12.
                html &= StringResources.GetCachedString(1276877076) & records.Value(StringResources.GetCachedString(1276869894)) &
                        StringResources.GetCachedString(1276877143) & Val(records.Value(StringResources.GetCachedString(1276685264))) &
                        StringResources.GetCachedString(1276681040)
                ' Three fields are joined with the same cached separator inside one cell and are
                ' concatenated as returned, without any formatting.
                html &= StringResources.GetCachedString(1276880517) & records.Value(StringResources.GetCachedString(1276647885)) &
                        StringResources.GetCachedString(1276647805) & records.Value(StringResources.GetCachedString(1276875656)) &
                        StringResources.GetCachedString(1276647805) & records.Value(StringResources.GetCachedString(1276648922)) &
                        StringResources.GetCachedString(1276681040)
                html &= StringResources.GetCachedString(1276880581) & records.Value(StringResources.GetCachedString(1276647716)) &
                        StringResources.GetCachedString(1276880442) & records.Value(StringResources.GetCachedString(1276647729)) &
                        StringResources.GetCachedString(1276880485) & records.Value(StringResources.GetCachedString(1276647743)) &
                        StringResources.GetCachedString(1276681040)
                ' Only a numeric value of exactly 1 in the type field selects Formata_CPF. A value
                ' of 0 or 2, or an empty field (which Val reads as 0), takes the Formata_CNPJ
                ' branch, and both branches format the same document field.
                If Val(records.Value(StringResources.GetCachedString(1276682126))) = 1 Then
                    html &= StringResources.GetCachedString(1276880475) &
                            Formata_CPF(CStr(records.Value(StringResources.GetCachedString(1276679439)))) &
                            StringResources.GetCachedString(1276679197)
                Else
                    html &= StringResources.GetCachedString(1276880790) &
                            Formata_CNPJ(CStr(records.Value(StringResources.GetCachedString(1276679439)))) &
                            StringResources.GetCachedString(1276679197)
                End If
                ' The second field is appended with its separator only when it differs from
                ' String.Empty, so an empty value leaves no dangling separator after the first
                ' field.
                html &= StringResources.GetCachedString(1276880850) & records.Value(StringResources.GetCachedString(1276679521)) &
                        If(records.Value(StringResources.GetCachedString(1276679533)) = String.Empty,
                           String.Empty,
                           StringResources.GetCachedString(1276651139) & records.Value(StringResources.GetCachedString(1276679533))) &
                        StringResources.GetCachedString(1276681040)
                html &= StringResources.GetCachedString(1276681624)
                html &= StringResources.GetCachedString(1276681040)
                html &= StringResources.GetCachedString(1276681624)
                html &= StringResources.GetCachedString(1276845554)

                ' When showNotes is True, the notes field is embedded with every occurrence of one
                ' cached substring replaced by another. The block is closed with the same fragment
                ' that ends the body above.
                If showNotes Then
                    html &= StringResources.GetCachedString(1276880651)
                    html &= StringResources.GetCachedString(1276880037) &
                            Replace(CStr(records.Value(StringResources.GetCachedString(1276644303))),
                                    StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276679749))
                    html &= StringResources.GetCachedString(1276845554)
                End If

                If showUser Then
                    html &= StringResources.GetCachedString(1276880024)
                    html &= StringResources.GetCachedString(1276880076)
                    html &= StringResources.GetCachedString(1276879927)
                    html &= StringResources.GetCachedString(1276879982)
                    ' The user text comes from the session's field values at render time,
                    ' upper-cased. It reflects the session active when the copy is built, not
                    ' anything read from the guide's records.
                    html &= UCase(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276645214))) &
                            StringResources.GetCachedString(1276843182)
                    html &= StringResources.GetCachedString(1276880295)
                End If

                ' This trailing fragment follows the same odd-index rule as the leading one. It
                ' also applies to copyIndex 1, which skipped the leading fragment because it
                ' counts as first.
                If (copyCount > 1) AndAlso (copyIndex Mod 2 <> 0) Then
                    html &= StringResources.GetCachedString(1276880313)
                End If

                ' The closing fragment is written only for copies counted as last; BuildSummary
                ' ends its page with the same fragment.
                If isLastCopy Then
                    html &= StringResources.GetCachedString(1276830352)
                End If
            End If

            records = Nothing
            Return html

        Catch ex As Exception
            ' Any exception raised while building, whether from a record field or a helper, is
            ' shown through ExibeErros and turned into String.Empty. Any markup already built for
            ' this copy is discarded.
            ExibeErros(ex, String.Empty)
            Return String.Empty
        End Try

    End Function

    ''' <summary>
    ''' Follows the same copy rules as the seven-argument overload, with a different opening
    ''' fragment and address title and no showUser switch. It adds three sections: a line combining
    ''' a looked-up field with today's date, a table of detail rows from a second query, and a user
    ''' line that is always written.
    ''' </summary>
    Private Function BuildDocument(guideCode As String, logCode As Double,
                                   printMode As ModosImpressao, copyIndex As Short,
                                   copyCount As Short, showNotes As Boolean) As String
        Dim html As String
        Dim records, detailRecords As Recordset
        Dim index As Short
        Dim items As List(Of PaymentEntry)

        Try
            records = Nothing
            html = String.Empty
            Dim item As PaymentEntry
            Dim isFirstCopy As Boolean = (copyIndex <= 1) Or (copyCount <= 1)
            Dim isLastCopy As Boolean = (copyIndex >= (copyCount - 1)) Or (copyCount <= 1)
            Dim database As BaseDadosX = AppSession.GetDatabase()

            ' Identical to the header query of the seven-argument overload; the extra data for
            ' this rendering comes from the two later reads.
            Dim sql As String = StringResources.GetCachedString(1276878818) &
                                EnderecoService.BuildKeyString(StringResources.GetCachedString(1276858089),
                                                               CType(1, EnderecoService.TipoEntidade),
                                                               CType(1, EnderecoService.TipoRegistro)) &
                                StringResources.GetCachedString(1276874031) & ValExStr(logCode, True) &
                                StringResources.GetCachedString(1276873704) &
                                Replace(guideCode, "'", "''") & StringResources.GetCachedString(1276645316)

            Dim errorText As String = String.Empty
            If database.TBExecutaSql(sql, records, errorText, True, String.Empty, False) <= 0 Then Return String.Empty

            If printMode = 1 Then
                If isFirstCopy Then
                    ' Only this first preamble fragment differs from the seven-argument overload;
                    ' the six that follow are shared.
                    html = StringResources.GetCachedString(1276880151)
                    html &= StringResources.GetCachedString(1276865113)
                    html &= StringResources.GetCachedString(1276870537)
                    html &= StringResources.GetCachedString(1276865524)
                    html &= StringResources.GetCachedString(1276865338)
                    html &= StringResources.GetCachedString(1276865406)
                    html &= StringResources.GetCachedString(1276864667)
                End If
                If Not isFirstCopy Then
                    If (copyCount > 1) AndAlso (copyIndex Mod 2 <> 0) Then
                        html &= StringResources.GetCachedString(1276877886)
                    End If
                End If
                ' The address title differs from the seven-argument overload, while the flags
                ' passed to BuildAddressBlock are the same.
                html &= ReportHelper.BuildAddressBlock(StringResources.GetCachedString(1276880200), True, True, True, True, False, True, False, String.Empty)
                html &= StringResources.GetCachedString(1276877897)
                html &= StringResources.GetCachedString(1276878283)
                html &= StringResources.GetCachedString(1276878093)
                html &= StringResources.GetCachedString(1276878161)
                html &= StringResources.GetCachedString(1276877468)
                html &= StringResources.GetCachedString(1276845538)
                html &= StringResources.GetCachedString(1276877350) &
                        Replace(CStr(ValExStr(records.Value(StringResources.GetCachedString(1276647699)))),
                                StringResources.GetCachedString(1276641373), StringResources.GetCachedString(1276641573)) &
                        StringResources.GetCachedString(1276877337) & Trim(UCase(guideCode)) &
                        StringResources.GetCachedString(1276679197)
                html &= StringResources.GetCachedString(1276877350) &
                        FormatEx(CStr(records.Value(StringResources.GetCachedString(1276651479))),
                                 StringResources.GetCachedString(1276676894), False, True, False, False) &
                        StringResources.GetCachedString(1276679197)
                html &= StringResources.GetCachedString(1276877350) &
                        Formata_Data(records.Value(StringResources.GetCachedString(1276822729)), CType(3, FormatoDatas)) &
                        StringResources.GetCachedString(1276679197)
                html &= StringResources.GetCachedString(1276877350) &
                        Formata_Data(records.Value(StringResources.GetCachedString(1276867942)), CType(3, FormatoDatas)) &
                        StringResources.GetCachedString(1276679197)
                html &= StringResources.GetCachedString(1276680144)
                html &= StringResources.GetCachedString(1276877419)
                html &= StringResources.GetCachedString(1276877713)
                html &= StringResources.GetCachedString(1276877621)
                html &= StringResources.GetCachedString(1276877641)

                items = AccountingRules.LoadItemsByCode(guideCode, logCode)
                ' fieldText is filled only after the notes block, by the single-field lookup
                ' below, and is used once in the dated line.
                Dim fieldText As String
                If items IsNot Nothing AndAlso items.Count > 0 Then
                    For index = 0 To items.Count - 1
                        item = items(index)
                        html &= StringResources.GetCachedString(1276876949) & item.Id &
                                StringResources.GetCachedString(1276651139) & item.Description &
                                StringResources.GetCachedString(1276679197)
                        html &= StringResources.GetCachedString(1276877004) &
                                FormatEx(CStr(item.Amount), StringResources.GetCachedString(1276676894), False, True, False, False) &
                                StringResources.GetCachedString(1276681040)
                        item = Nothing
                    Next
                Else
                    html &= StringResources.GetCachedString(1276876803)
                End If

                html &= StringResources.GetCachedString(1276876116)
                html &= StringResources.GetCachedString(1276876880)
                html &= StringResources.GetCachedString(1276875457)
                html &= StringResources.GetCachedString(1276877254)
                html &= StringResources.GetCachedString(1276877076) & records.Value(StringResources.GetCachedString(1276869894)) &
                        StringResources.GetCachedString(1276877143) & Val(records.Value(StringResources.GetCachedString(1276685264))) &
                        StringResources.GetCachedString(1276681040)
                html &= StringResources.GetCachedString(1276880517) & records.Value(StringResources.GetCachedString(1276647885)) &
                        StringResources.GetCachedString(1276647805) & records.Value(StringResources.GetCachedString(1276875656)) &
                        StringResources.GetCachedString(1276647805) & records.Value(StringResources.GetCachedString(1276648922)) &
                        StringResources.GetCachedString(1276681040)
                html &= StringResources.GetCachedString(1276880581) & records.Value(StringResources.GetCachedString(1276647716)) &
                        StringResources.GetCachedString(1276880442) & records.Value(StringResources.GetCachedString(1276647729)) &
                        StringResources.GetCachedString(1276880485) & records.Value(StringResources.GetCachedString(1276647743)) &
                        StringResources.GetCachedString(1276681040)
                If Val(records.Value(StringResources.GetCachedString(1276682126))) = 1 Then
                    html &= StringResources.GetCachedString(1276880475) &
                            Formata_CPF(CStr(records.Value(StringResources.GetCachedString(1276679439)))) &
                            StringResources.GetCachedString(1276679197)
                Else
                    html &= StringResources.GetCachedString(1276880790) &
                            Formata_CNPJ(CStr(records.Value(StringResources.GetCachedString(1276679439)))) &
                            StringResources.GetCachedString(1276679197)
                End If
                html &= StringResources.GetCachedString(1276880850) & records.Value(StringResources.GetCachedString(1276679521)) &
                        If(records.Value(StringResources.GetCachedString(1276679533)) = String.Empty,
                           String.Empty,
                           StringResources.GetCachedString(1276651139) & records.Value(StringResources.GetCachedString(1276679533))) &
                        StringResources.GetCachedString(1276681040)
                html &= StringResources.GetCachedString(1276681624)
                html &= StringResources.GetCachedString(1276681040)
                html &= StringResources.GetCachedString(1276681624)
                html &= StringResources.GetCachedString(1276845554)

                If showNotes Then
                    html &= StringResources.GetCachedString(1276880651)
                    html &= StringResources.GetCachedString(1276880037) &
                            Replace(CStr(records.Value(StringResources.GetCachedString(1276644303))),
                                    StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276679749))
                    html &= StringResources.GetCachedString(1276845554)
                End If

                ' TBLerCampoTabela reads one field from a table. Its WHERE text is assembled from
                ' guideCode, with apostrophes doubled, and logCode through ValExStr, the same pair
                ' that keys the header query.
                fieldText = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276879526),
                                                                      StringResources.GetCachedString(1276735917),
                                                                      StringResources.GetCachedString(1276870961) &
                                                                      Replace(guideCode, "'", "''") &
                                                                      StringResources.GetCachedString(1276870915) &
                                                                      ValExStr(logCode, True), False)

                html &= StringResources.GetCachedString(1276879541)
                html &= StringResources.GetCachedString(1276879517)
                ' Now.ToShortDateString follows the current culture. The printed date is therefore
                ' the machine's date at render time in its short format, not a date read from the
                ' guide's records.
                html &= StringResources.GetCachedString(1276879558) & fieldText &
                        StringResources.GetCachedString(1276879394) & Now.ToShortDateString() &
                        StringResources.GetCachedString(1276879413)
                detailRecords = Nothing

                Dim detailDatabase As BaseDadosX = AppSession.GetDatabase()

                ' The detail query is keyed by logCode and guideCode like the header query, plus a
                ' literal 1 concatenated as text between two cached fragments.
                Dim detailSql As String = StringResources.GetCachedString(1276879360) & ValExStr(logCode, True) &
                                          StringResources.GetCachedString(1276879808) & Replace(guideCode, "'", "''") &
                                          StringResources.GetCachedString(1276879657) & 1 &
                                          StringResources.GetCachedString(1276879632)

                errorText = String.Empty
                ' The table header, rows and closing fragment all sit inside this check. When the
                ' detail query returns zero or less, nothing of the table appears, not even its
                ' header.
                If detailDatabase.TBExecutaSql(detailSql, detailRecords, errorText, True, String.Empty, False) > 0 Then
                    html &= StringResources.GetCachedString(1276879728)
                    html &= StringResources.GetCachedString(1276879029)
                    html &= StringResources.GetCachedString(1276879103)
                    html &= StringResources.GetCachedString(1276878908)
                    html &= StringResources.GetCachedString(1276878974)
                    ' Rows are read forward until EOF, and the MoveNext at the end of each pass is
                    ' what advances the loop; without it the first row would repeat endlessly.
                    While Not detailRecords.EOF
                        ' Each row yields four cells. The first is a date from ValueDate,
                        ' converted with CStr and formatted by Formata_Data with value 3. The
                        ' others are a FormatEx amount, a Val-converted number joined to a second
                        ' field, and a string from ValueStr.
                        html &= StringResources.GetCachedString(1276879292) &
                                Formata_Data(CStr(detailRecords.ValueDate(StringResources.GetCachedString(1276879348))), CType(3, FormatoDatas), False) &
                                StringResources.GetCachedString(1276679197)
                        html &= StringResources.GetCachedString(1276879305) &
                                FormatEx(CStr(ValExStr(detailRecords.Value(StringResources.GetCachedString(1276651479)))),
                                         StringResources.GetCachedString(1276676894), False, True, False, False) &
                                StringResources.GetCachedString(1276679197)
                        html &= StringResources.GetCachedString(1276879164) &
                                Val(detailRecords.Value(StringResources.GetCachedString(1276870083))) &
                                StringResources.GetCachedString(1276645201) &
                                detailRecords.Value(StringResources.GetCachedString(1276879219)) &
                                StringResources.GetCachedString(1276679197)
                        html &= StringResources.GetCachedString(1276879171) &
                                detailRecords.ValueStr(StringResources.GetCachedString(1276650351)) &
                                StringResources.GetCachedString(1276681040)
                        detailRecords.MoveNext()
                    End While
                    html &= StringResources.GetCachedString(1276681624)
                End If

                ' Unlike the seven-argument overload, this user line has no switch and is always
                ' written, again upper-cased from the session.
                html &= StringResources.GetCachedString(1276882609)
                html &= UCase(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276645214))) &
                        StringResources.GetCachedString(1276879413)
                html &= StringResources.GetCachedString(1276679588)

                ' This uses the same odd-index trailing rule as the other overload, so copy
                ' separators stay aligned whichever overload renders a copy.
                If (copyCount > 1) AndAlso (copyIndex Mod 2 <> 0) Then
                    html &= StringResources.GetCachedString(1276880313)
                End If

                If isLastCopy Then
                    html &= StringResources.GetCachedString(1276830352)
                End If
            End If

            records = Nothing
            Return html

        Catch ex As Exception
            ExibeErros(ex, String.Empty)
            Return String.Empty
        End Try

    End Function

    ''' <summary>
    ''' Public entry point that renders a standalone page rather than a copy. It has no print mode
    ''' or copy parameters and always writes both the preamble and the closing fragment. Address and
    ''' customer details come from ReportHelper blocks instead of per-field cells.
    ''' </summary>
    Public Function BuildSummary(guideCode As String, logCode As Double) As String

        Try
            Dim records As Recordset = Nothing
            Dim html As String = String.Empty
            Dim database As BaseDadosX = AppSession.GetDatabase()

            ' This query has its own leading fragment and its own fragment after logCode, with no
            ' EnderecoService key. guideCode is again escaped by doubling apostrophes.
            Dim sql As String = StringResources.GetCachedString(1276882671) &
                                ValExStr(logCode, True) &
                                StringResources.GetCachedString(1276874068) &
                                Replace(guideCode, "'", "''") &
                                StringResources.GetCachedString(1276645316)

            Dim errorText As String = String.Empty
            ' As in the document builders, zero or fewer rows returns String.Empty before any
            ' preamble is written.
            If database.TBExecutaSql(sql, records, errorText, True, String.Empty, False) <= 0 Then Return String.Empty

            html = StringResources.GetCachedString(1276882493)
            html &= StringResources.GetCachedString(1276865113)
            html &= StringResources.GetCachedString(1276870537)
            html &= StringResources.GetCachedString(1276865524)
            html &= StringResources.GetCachedString(1276865338)
            html &= StringResources.GetCachedString(1276865406)
            html &= StringResources.GetCachedString(1276864667)
            html &= ReportHelper.BuildAddressBlock(StringResources.GetCachedString(1276882552), True, True, True, True, False, True, False, String.Empty)
            ' The customer block is keyed by Val of a record field converted by CInt, which rounds
            ' half to even, so 12.5 gives 12 and 13.5 gives 14.
            html &= ReportHelper.BuildCustomerBlock(CInt(Val(records.Value(StringResources.GetCachedString(1276685264)))),
                                                    StringResources.GetCachedString(1276829666), True, True, True, False, False, False)
            ' The notes field gets the same cached substring replacement used by the showNotes
            ' blocks, but here it is always included.
            html &= StringResources.GetCachedString(1276882520) &
                    Replace(CStr(records.Value(StringResources.GetCachedString(1276644303))),
                            StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276679749)) &
                    StringResources.GetCachedString(1276882852)
            ' The session value is inserted as is, without the UCase applied in the document
            ' overloads.
            html &= StringResources.GetCachedString(1276882884) &
                    AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276645214)) &
                    StringResources.GetCachedString(1276882765)
            ' A second TBLerCampoTabela lookup uses the same Val-converted field as the customer
            ' block for its WHERE key. Now is then appended by default string conversion, which
            ' includes the time of day, unlike the short date used in the six-argument overload.
            html &= StringResources.GetCachedString(1276882167) &
                    AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214),
                                                              StringResources.GetCachedString(1276671940),
                                                              StringResources.GetCachedString(1276644309) &
                                                              Val(records.Value(StringResources.GetCachedString(1276685264))), False) &
                    StringResources.GetCachedString(1276881965) & Now &
                    StringResources.GetCachedString(1276678418)
            html &= StringResources.GetCachedString(1276830352)
            records = Nothing
            Return html

        Catch ex As Exception

            ' Exceptions are shown through ExibeErros and end the call with String.Empty, the same
            ' result as an empty query, so callers see no partial page.
            ExibeErros(ex, String.Empty)

            Return String.Empty

        End Try

    End Function

#End Region

#End Region

#End Region

End Class
