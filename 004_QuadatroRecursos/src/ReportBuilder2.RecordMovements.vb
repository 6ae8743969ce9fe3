' Builds one text report for the record identified by recordId and returns it as a single string,
' or an empty string when the header query yields no rows or any step throws. A header query
' supplies the opening block: an address block, the formatted id, two dates, a customer block,
' further header fields and an optional root id found through AccountingRules. Up to four more
' queries then each feed an optional table into a second buffer, all built the same way through
' ReportHelper.BuildRowsText: parallel header, format and style arrays, a header row, then one row
' per record until EOF. The three Boolean flags decide whether item notes are merged into a
' column, whether the detail query runs at all, and whether the movement table is written. The two
' buffers are then joined and wrapped in fixed leading and trailing fragments.
Imports NORRARA

Partial Public NotInheritable Class ReportBuilder2

    ''' <summary>
    ''' Every query text, field name and output fragment comes from StringResources.GetCachedString
    ''' by numeric key, so the report's structure depends on those cached strings as much as on this
    ''' code.
    ''' </summary>
    Public Function BuildReport2(ByVal recordId As Integer, ByVal showMovements As Boolean, ByVal showItemNotes As Boolean, ByVal showDetails As Boolean) As String
        Dim itemsRs As NORRARA.Dados.Recordset
        Dim bodyText As System.Text.StringBuilder
        Dim formats As String()
        Dim headerText As System.Text.StringBuilder
        Dim headers, styles As String()
        Dim headerRs As NORRARA.Dados.Recordset
        ' errorMessage is reset before each query and handed to TBExecutaSql, but its contents are
        ' never read afterward.
        Dim extraText, errorMessage, result As String

        Try
            ' Both recordsets start as Nothing before any query fills them.
            itemsRs = Nothing
            headerRs = Nothing

            Dim db As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
            ' The query text is a cached fragment, then an EnderecoService key string built for
            ' Tipo1/Tipo1, then another fragment, then recordId as decimal digits; for example,
            ' recordId 42 appends "42".
            Dim sql As String = StringResources.GetCachedString(1276854697) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276858089), EnderecoService.TipoEntidade.Tipo1, EnderecoService.TipoRegistro.Tipo1) & StringResources.GetCachedString(1276858048) & CStr(recordId)
            errorMessage = String.Empty
            ' A return value of zero or less ends the method with an empty string, so callers get
            ' "" both for a missing record and for a failed query.
            If db.TBExecutaSql(sql, headerRs, errorMessage, True, String.Empty, False) <= 0 Then
                Return String.Empty
            End If

            headerText = New System.Text.StringBuilder
            bodyText = New System.Text.StringBuilder
            headerText.Append(ReportHelper.BuildAddressBlock(StringResources.GetCachedString(1276857467), False, True, True, True, False, True, False, String.Empty))
            headerText.Append(StringResources.GetCachedString(1276860389))
            headerText.Append(StringResources.GetCachedString(1276860190) & Formatacao.FormatEx(CStr(recordId), StringResources.GetCachedString(1276847916), False, True, False, False) & StringResources.GetCachedString(1276860252))
            ' The two date lines read different header fields, and both are rendered with the
            ' DataCompleta format.
            headerText.Append(StringResources.GetCachedString(1276859539) & Formatacao.FormatData(headerRs.Value(StringResources.GetCachedString(1276822729)), Formatacao.FormatoDatas.DataCompleta) & StringResources.GetCachedString(1276859627))
            headerText.Append(StringResources.GetCachedString(1276859607) & Formatacao.FormatData(headerRs.Value(StringResources.GetCachedString(1276848150)), Formatacao.FormatoDatas.DataCompleta) & StringResources.GetCachedString(1276859423))
            headerText.Append(StringResources.GetCachedString(1276859502))
            ' Val tolerates text here: a non-numeric field yields customer id 0, and "123abc"
            ' yields 123.
            headerText.Append(ReportHelper.BuildCustomerBlock(CInt(Val(headerRs.Value(StringResources.GetCachedString(1276685264)))), StringResources.GetCachedString(1276829666), False, True, True, False, False, False))
            headerText.Append(StringResources.GetCachedString(1276859502))
            ' The first field passes through Val and back to text, so "0007" prints as "7" and
            ' non-numeric text as "0"; the second field is appended as read.
            headerText.Append(StringResources.GetCachedString(1276855283) & CStr(Val(headerRs.Value(StringResources.GetCachedString(1276682548)))) & StringResources.GetCachedString(1276681075) & headerRs.Value(StringResources.GetCachedString(1276847271)) & StringResources.GetCachedString(1276859480))

            Dim rootId As Integer
            Dim reportBody As String
            ' Only a positive root id adds its line; zero or a negative result leaves it out.
            rootId = AccountingRules.FindRootId(recordId, False)
            If rootId > 0 Then
                headerText.Append(StringResources.GetCachedString(1276859807) & CStr(rootId) & StringResources.GetCachedString(1276681075))
            End If
            headerText.Append(StringResources.GetCachedString(1276859893))

            sql = StringResources.GetCachedString(1276857819) & CStr(recordId) & StringResources.GetCachedString(1276857618)
            errorMessage = String.Empty
            ' The return value is ignored here; only the Nothing check below decides whether the
            ' item table is written.
            AppSession.GetDatabase().TBExecutaSql(sql, itemsRs, errorMessage, True, String.Empty, False)

            ' Unlike the later tables, this one has no RecordCount check, so a recordset with zero
            ' rows still writes the opening fragments, the header row and the closing fragment.
            If itemsRs IsNot Nothing Then
                ' headers, formats and styles are parallel arrays of equal length; position i in
                ' each describes column i.
                headers = {StringResources.GetCachedString(1276856732), StringResources.GetCachedString(1276819533), StringResources.GetCachedString(1276848519), StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1276857706)}
                ' The first two columns use a run of 13 and a run of 40 '@' characters followed by
                ' the same cached suffix; the last two columns end with
                ' ReportHelper.BuildPaddedUnitText.
                formats = {New String("@"c, 13) & StringResources.GetCachedString(1276641638), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True)}
                styles = {StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276859707), StringResources.GetCachedString(1276849780), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849789)}

                bodyText.Append(StringResources.GetCachedString(1276859649))
                ' The column count comes from the formats array: five entries give UBound 4, so
                ' "5" is written.
                bodyText.Append(StringResources.GetCachedString(1276859051) & CStr(UBound(formats, 1) + 1) & StringResources.GetCachedString(1276679189))
                bodyText.Append(StringResources.GetCachedString(1276859126))
                ' Passing Nothing for the values and True for the first flag makes BuildRowsText
                ' emit the header row from the headers array.
                bodyText.Append(ReportHelper.BuildRowsText(headers, formats, Nothing, True, True, True, 8, styles, False, True))

                Do Until itemsRs.EOF
                    extraText = String.Empty
                    ' With showItemNotes, two per-item text fields are appended to the second
                    ' column's text.
                    If showItemNotes Then
                        ' Each field is trimmed and added only when non-empty, inside its own pair
                        ' of fragments; when both are present they appear in this order.
                        If Trim(CStr(itemsRs.Value(StringResources.GetCachedString(1276648922)))) <> String.Empty Then
                            extraText += StringResources.GetCachedString(1276641359) & Trim(CStr(itemsRs.Value(StringResources.GetCachedString(1276648922)))) & StringResources.GetCachedString(1276644587)
                        End If

                        If Trim(CStr(itemsRs.Value(StringResources.GetCachedString(1276644303)))) <> String.Empty Then
                            extraText += StringResources.GetCachedString(1276858940) & Trim(CStr(itemsRs.Value(StringResources.GetCachedString(1276644303)))) & StringResources.GetCachedString(1276858888)
                        End If
                    End If
                    ' Item rows pass 12 where every other row passes 8. The fifth cell costs one
                    ' extra TBLerCampoTabela lookup per item, keyed by recordId and the item's key
                    ' field; ValEx falls back to 0, so a missing or non-numeric result prints as
                    ' 0.
                    bodyText.Append(ReportHelper.BuildRowsText(headers, formats, {CStr(itemsRs.Value(StringResources.GetCachedString(1276684478))), _
                        CStr(itemsRs.Value(StringResources.GetCachedString(1276650351)) & extraText), CStr(itemsRs.Value(StringResources.GetCachedString(1276843879))), CStr(itemsRs.Value(StringResources.GetCachedString(1276847112))), _
                        CStr(Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276857722), StringResources.GetCachedString(1276762874), CStr(StringResources.GetCachedString(1276823411) & CStr(recordId) & StringResources.GetCachedString(1276857679) & itemsRs.Value(StringResources.GetCachedString(1276684478)) & StringResources.GetCachedString(1276645316)), False), 0))}, False, True, True, 12, styles, False, True))
                    ' MoveNext must run on every pass or the EOF loop never ends; the same holds
                    ' for each loop below.
                    itemsRs.MoveNext()
                Loop
                bodyText.Append(StringResources.GetCachedString(1276853170))
            End If

            sql = StringResources.GetCachedString(1276856992) & CStr(recordId) & StringResources.GetCachedString(1276856923)
            errorMessage = String.Empty
            AppSession.GetDatabase().TBExecutaSql(sql, itemsRs, errorMessage, True, String.Empty, False)

            ' An empty recordset is replaced by Nothing so that the whole table, header row
            ' included, is skipped.
            If itemsRs.RecordCount <= 0 Then itemsRs = Nothing

            If itemsRs IsNot Nothing Then
                headers = {StringResources.GetCachedString(1276856732), StringResources.GetCachedString(1276819533), StringResources.GetCachedString(1276857294), StringResources.GetCachedString(1276858901)}
                formats = {New String("@"c, 13) & StringResources.GetCachedString(1276641638), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276858993), New String("@"c, 40) & StringResources.GetCachedString(1276641638)}
                styles = {StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276858945), StringResources.GetCachedString(1276858959), StringResources.GetCachedString(1276849774)}

                bodyText.Append(StringResources.GetCachedString(1276858965))
                bodyText.Append(StringResources.GetCachedString(1276859051) & CStr(UBound(formats, 1) + 1) & StringResources.GetCachedString(1276679189))
                bodyText.Append(StringResources.GetCachedString(1276859330))
                bodyText.Append(ReportHelper.BuildRowsText(headers, formats, Nothing, True, True, True, 8, styles, False, True))
                Do Until itemsRs.EOF
                    ' The row holds the key field and three text fields; the last is the same
                    ' field used as the item description in the first table.
                    bodyText.Append(ReportHelper.BuildRowsText(headers, formats, {CStr(itemsRs.Value(StringResources.GetCachedString(1276684478))), _
                        CStr(itemsRs.Value(StringResources.GetCachedString(1276857142))), _
                        CStr(itemsRs.Value(StringResources.GetCachedString(1276857092))), _
                        CStr(itemsRs.Value(StringResources.GetCachedString(1276650351)))}, False, True, True, 8, styles, False, True))
                    itemsRs.MoveNext()
                Loop
                bodyText.Append(StringResources.GetCachedString(1276853170))
            End If

            ' Clearing itemsRs makes the detail step start from Nothing, and when showDetails is
            ' False the movement query also starts from Nothing.
            itemsRs = Nothing

            ' showDetails gates the query itself, not just its output, so no detail query runs
            ' when it is False.
            If showDetails Then

                sql = StringResources.GetCachedString(1276857111) & CStr(recordId) & StringResources.GetCachedString(1276856345)
                errorMessage = String.Empty
                AppSession.GetDatabase().TBExecutaSql(sql, itemsRs, errorMessage, True, String.Empty, False)

                If itemsRs.RecordCount <= 0 Then itemsRs = Nothing

                If itemsRs IsNot Nothing Then
                    headers = {StringResources.GetCachedString(1276856732), StringResources.GetCachedString(1276856818), StringResources.GetCachedString(1276856772), StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276847112)}
                    ' The fifth column's pattern ends with BuildPaddedUnitText, matching the unit
                    ' formatting applied to that cell below.
                    formats = {New String("@"c, 13) & StringResources.GetCachedString(1276641638), New String("@"c, 13) & StringResources.GetCachedString(1276641638), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276856608) & ReportHelper.BuildPaddedUnitText(False, True)}
                    styles = {StringResources.GetCachedString(1276858959), StringResources.GetCachedString(1276858959), StringResources.GetCachedString(1276852362), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276858959)}

                    bodyText.Append(StringResources.GetCachedString(1276858965))
                    bodyText.Append(StringResources.GetCachedString(1276859051) & CStr(UBound(formats, 1) + 1) & StringResources.GetCachedString(1276679189))
                    bodyText.Append(StringResources.GetCachedString(1276859175))
                    bodyText.Append(ReportHelper.BuildRowsText(headers, formats, Nothing, True, True, True, 8, styles, False, True))
                    Do Until itemsRs.EOF
                        ' The fifth cell is converted with ValEx, turned back into text and passed
                        ' to ReportHelper.FormatUnitCell with an empty second argument.
                        bodyText.Append(ReportHelper.BuildRowsText(headers, formats, {CStr(itemsRs.Value(StringResources.GetCachedString(1276684478))), _
                            CStr(itemsRs.Value(StringResources.GetCachedString(1276843739))), _
                            CStr(itemsRs.Value(StringResources.GetCachedString(1276856625))), _
                            CStr(itemsRs.Value(StringResources.GetCachedString(1276843879))), _
                            ReportHelper.FormatUnitCell(CStr(Numeros.ValEx(itemsRs.Value(StringResources.GetCachedString(1276856580)))), String.Empty, True)}, False, True, True, 8, styles, False, True))
                        itemsRs.MoveNext()
                    Loop
                    bodyText.Append(StringResources.GetCachedString(1276853170))
                End If

                itemsRs = Nothing
            End If

            ' The movement query runs whatever the value of showMovements; that flag only controls
            ' whether its rows are written.
            sql = StringResources.GetCachedString(1276856603) & CStr(recordId) & StringResources.GetCachedString(1276859951)
            errorMessage = String.Empty
            AppSession.GetDatabase().TBExecutaSql(sql, itemsRs, errorMessage, True, String.Empty, False)

            ' And evaluates both operands, and there is no RecordCount check, so an empty
            ' recordset still writes the table's opening fragments and header row when
            ' showMovements is True.
            If itemsRs IsNot Nothing And showMovements Then
                ' Nine columns: UBound 8 gives "9" for the column count written below.
                headers = {StringResources.GetCachedString(1276856732), StringResources.GetCachedString(1276857294), StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1276846250), StringResources.GetCachedString(1276859145), StringResources.GetCachedString(1276825204), StringResources.GetCachedString(1276859236), StringResources.GetCachedString(1276860340), StringResources.GetCachedString(1276860295)}
                formats = {New String("@"c, 13) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276858993), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276858993), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276829242)}
                styles = {StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276858959), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276858959), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849789)}

                bodyText.Append(StringResources.GetCachedString(1276858965))
                bodyText.Append(StringResources.GetCachedString(1276859051) & CStr(UBound(formats, 1) + 1) & StringResources.GetCachedString(1276679189))
                bodyText.Append(StringResources.GetCachedString(1276859263))
                bodyText.Append(ReportHelper.BuildRowsText(headers, formats, Nothing, True, True, True, 8, styles, False, True))
                Do Until itemsRs.EOF
                    bodyText.Append(ReportHelper.BuildRowsText(headers, formats, {CStr(itemsRs.Value(StringResources.GetCachedString(1276684478))), _
                        CStr(itemsRs.Value(StringResources.GetCachedString(1276857092))), _
                        CStr(itemsRs.Value(StringResources.GetCachedString(1276847112))), _
                        CStr(itemsRs.Value(StringResources.GetCachedString(1276685353))), _
                        CStr(itemsRs.Value(StringResources.GetCachedString(1276847263))), _
                        CStr(itemsRs.Value(StringResources.GetCachedString(1276645170))), _
                        CStr(itemsRs.Value(StringResources.GetCachedString(1276860310))), _
                        CStr(itemsRs.Value(StringResources.GetCachedString(1276824581))), _
                        CStr(itemsRs.Value(StringResources.GetCachedString(1276824596)))}, False, True, True, 8, styles, False, True))
                    itemsRs.MoveNext()
                Loop
                bodyText.Append(StringResources.GetCachedString(1276853170))
            End If

            ' The closing section is three fixed fragments followed by a text field from the
            ' header row.
            bodyText.Append(StringResources.GetCachedString(1276858554))
            bodyText.Append(StringResources.GetCachedString(1276858576))
            bodyText.Append(StringResources.GetCachedString(1276856232))
            ' Replace scans the whole string (start 1, count -1) with case-sensitive binary
            ' comparison and swaps every occurrence of one cached fragment for another; the
            ' replacement fragment is then appended once more, so text with two occurrences ends
            ' with three copies.
            bodyText.Append(Replace(CStr(headerRs.Value(StringResources.GetCachedString(1276644303))), StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276679749), 1, -1, CompareMethod.Binary) & StringResources.GetCachedString(1276679749))
            bodyText.Append(StringResources.GetCachedString(1276845554))

            ' The header buffer always comes before the body buffer, whichever tables were
            ' written.
            reportBody = headerText.ToString() & bodyText.ToString()

            headerText = Nothing
            bodyText = Nothing
            headerRs = Nothing
            itemsRs = Nothing

            ' The joined text is wrapped between two fixed cached fragments to form the returned
            ' string.
            result = StringResources.GetCachedString(1276858472) & reportBody & StringResources.GetCachedString(1276862198)

        Catch ex As Exception
            ' Any exception is passed to Geral.ExibeErros, and the method returns "", the same
            ' value as the no-record case.
            Geral.ExibeErros(ex, String.Empty)
            result = String.Empty
        End Try

        Return result

    End Function

End Class
