' Builds the text of a single document report from a header row and its item rows, both read
' through the session database for the given type code and document number. The header query must
' return at least one row or the method returns an empty string without running the item query. A
' header flag decides whether a validity date is shown, and that date is cleaned up once before
' either layout uses it. The print mode then picks one of two layouts: a layout assembled from
' cached string fragments, or a fixed-width monitor layout with 134-character rules and optional
' printer control codes. Any exception is reported and turns into an empty result.
Imports NORRARA
Imports NORRARA.Formatacao

Partial Public NotInheritable Class ReportBuilder2

    ''' <summary>
    ''' The result is built by appending cached fragments and header or item values to one string.
    ''' Print modes other than Documento and Monitor leave it as String.Empty. addPrinterCodes is
    ''' only read in the Monitor branch.
    ''' </summary>
    Public Function BuildReport(typeCode As Integer, documentNumber As Integer, addPrinterCodes As Boolean, printMode As NORRARA.Visual.ModosImpressao) As String
        Try
            Dim header As NORRARA.Dados.Recordset = Nothing, items As NORRARA.Dados.Recordset = Nothing
            Dim result As String = String.Empty, text As String = String.Empty
            Dim db As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
            ' Both identifiers are Integers, so they are concatenated into the header query as
            ' plain decimal text between the cached fragments.
            Dim sql As String = StringResources.GetCachedString(1276866368) & documentNumber & StringResources.GetCachedString(1276865976) & typeCode
            Dim errorMessage As String = String.Empty
            ' TBExecutaSql reports how many rows it read. Zero or a negative count returns an
            ' empty report, so the item query and all formatting are skipped.
            If db.TBExecutaSql(sql, header, errorMessage, True, String.Empty, False) <= 0 Then Return String.Empty
            ' Only a value that Val reads as exactly 1 turns dates on. Blank or non-numeric text
            ' gives Val = 0, which leaves them off.
            Dim showDates As Boolean = Val(header.Value(StringResources.GetCachedString(1276866017))) = 1
            Dim validityDate As String = String.Empty
            If showDates = True Then
                ' The date is formatted as day-month-year and then checked. Text that is not a
                ' date, or a date on or before 1 Jan 1753, becomes empty. For example, a stored
                ' 01/01/1753 yields "", so the validity label later prints with no date after it.
                validityDate = Formata_Data(CStr(header.ValueDate(StringResources.GetCachedString(1276866033))), NORRARA.Formatacao.FormatoDatas.ddmmyyyy, False)
                If IsDate(validityDate) = True Then
                    If CDate(validityDate) <= #1/1/1753# Then validityDate = String.Empty
                Else
                    validityDate = String.Empty
                End If
            Else
                validityDate = String.Empty
            End If
            ' The row count of the item query is not used. The loops below guard against a Nothing
            ' recordset and stop at EOF, so an empty result simply adds no item section.
            Dim db2 As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
            Dim sql2 As String = StringResources.GetCachedString(1276865984) & typeCode & StringResources.GetCachedString(1276865253) & documentNumber & StringResources.GetCachedString(1276865232)
            errorMessage = String.Empty
            db2.TBExecutaSql(sql2, items, errorMessage, True, String.Empty, False)
            ' Documento layout: the output is a sequence of cached fragments with header values
            ' placed between them, in this fixed order.
            If printMode = Visual.ModosImpressao.Documento Then
                result = StringResources.GetCachedString(1276865120)
                result &= StringResources.GetCachedString(1276865113)
                result &= StringResources.GetCachedString(1276865467)
                result &= StringResources.GetCachedString(1276865524)
                result &= StringResources.GetCachedString(1276865338)
                result &= StringResources.GetCachedString(1276865406)
                result &= StringResources.GetCachedString(1276864667)
                ' The address block comes from ReportHelper. The flag pattern here differs from
                ' the one in the Monitor branch.
                result &= ReportHelper.BuildAddressBlock(String.Empty, True, False, True, True, False, True, False, String.Empty)
                result &= StringResources.GetCachedString(1276864759)
                result &= StringResources.GetCachedString(1276864572)
                result &= StringResources.GetCachedString(1276864581)
                result &= StringResources.GetCachedString(1276864918)
                ' An extra fragment is added only when this header field reads as 2. The Monitor
                ' branch runs the same test but pads with spaces in the other case.
                If Val(header.Value(StringResources.GetCachedString(1276824784))) = 2 Then result &= StringResources.GetCachedString(1276864969)
                result &= StringResources.GetCachedString(1276679197)
                ' The document number is passed through FormatEx with a cached mask rather than
                ' being inserted raw.
                result &= StringResources.GetCachedString(1276864804) & FormatEx(CStr(documentNumber), StringResources.GetCachedString(1276829225), False, True, False, False) & StringResources.GetCachedString(1276681040)
                result &= StringResources.GetCachedString(1276864775)
                ' The amount goes through ReportHelper.FormatTwoDecimals, and the same helper
                ' formats each item amount below.
                result &= StringResources.GetCachedString(1276868284) & header.Value(StringResources.GetCachedString(1276868245)) & StringResources.GetCachedString(1276868325) & ReportHelper.FormatTwoDecimals(CStr(header.Value(StringResources.GetCachedString(1276651479))), String.Empty) & StringResources.GetCachedString(1276681040)
                result &= StringResources.GetCachedString(1276868291) & header.Value(StringResources.GetCachedString(1276868315)) & StringResources.GetCachedString(1276679197)
                result &= StringResources.GetCachedString(1276868133) & header.Value(StringResources.GetCachedString(1276868102)) & StringResources.GetCachedString(1276681040)
                result &= StringResources.GetCachedString(1276868113) & header.Value(StringResources.GetCachedString(1276650351)) & StringResources.GetCachedString(1276679749)
                ' Each of these two optional lines appears only when its count field is positive.
                ' Missing or text values give Val = 0, so the line is left out. The count is
                ' printed as Val's numeric result, followed by a separator fragment and a related
                ' header value.
                If Val(header.Value(StringResources.GetCachedString(1276685264))) > 0 Then result &= StringResources.GetCachedString(1276868221) & Val(header.Value(StringResources.GetCachedString(1276685264))) & StringResources.GetCachedString(1276641789) & header.Value(StringResources.GetCachedString(1276853852)) & StringResources.GetCachedString(1276679749)
                If Val(header.Value(StringResources.GetCachedString(1276868179))) > 0 Then result &= StringResources.GetCachedString(1276868514) & Val(header.Value(StringResources.GetCachedString(1276868179))) & StringResources.GetCachedString(1276641789) & header.Value(StringResources.GetCachedString(1276868533)) & StringResources.GetCachedString(1276679749)
                If showDates = True Then
                    result &= StringResources.GetCachedString(1276868488) & NORRARA.Formatacao.Formata_Data(header.Value(StringResources.GetCachedString(1276868564)), NORRARA.Formatacao.FormatoDatas.ddmmyyyy) & StringResources.GetCachedString(1276679197)
                    ' The validity fragment and date are added only when validityDate survived the
                    ' cleanup above. Otherwise the label's surrounding fragments are still
                    ' emitted.
                    result &= StringResources.GetCachedString(1276868385) & If(validityDate = String.Empty, String.Empty, StringResources.GetCachedString(1276868471) & validityDate) & StringResources.GetCachedString(1276681040)
                Else
                    result &= StringResources.GetCachedString(1276868433) & NORRARA.Formatacao.Formata_Data(header.Value(StringResources.GetCachedString(1276868564)), NORRARA.Formatacao.FormatoDatas.ddmmyyyy) & StringResources.GetCachedString(1276681040)
                End If
                ' Each of the two flags chooses between the same pair of cached fragments. Exactly
                ' 1 picks the first, and any other value picks the second.
                result &= StringResources.GetCachedString(1276867822) & If(Val(header.Value(StringResources.GetCachedString(1276867617))) = 1, StringResources.GetCachedString(1276843248), StringResources.GetCachedString(1276843242)) & StringResources.GetCachedString(1276867634) & If(Val(header.Value(StringResources.GetCachedString(1276867695))) = 1, StringResources.GetCachedString(1276843248), StringResources.GetCachedString(1276843242)) & StringResources.GetCachedString(1276681040)
                ' This is a two-step replacement. First one sequence becomes an intermediate
                ' fragment, then every intermediate fragment, including any already in the text,
                ' becomes a third one. Both kinds of separator therefore end up as the same
                ' output.
                text = Replace(CStr(header.Value(StringResources.GetCachedString(1276644303))), StringResources.GetCachedString(1276644990), StringResources.GetCachedString(1276644135))
                text = Replace(text, StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276679749))
                ' The notes section is left out when the text is empty or only spaces.
                If Trim(text) <> String.Empty Then result &= StringResources.GetCachedString(1276867705) & text & StringResources.GetCachedString(1276681040)
                If items IsNot Nothing Then
                    text = String.Empty
                    ' Each item record adds one row made of two plain values, a formatted date and
                    ' a two-decimal amount, and then advances the cursor.
                    Do While items.EOF = False
                        text &= StringResources.GetCachedString(1276868047) & items.Value(StringResources.GetCachedString(1276846295)) & StringResources.GetCachedString(1276867889) & items.Value(StringResources.GetCachedString(1276867844)) & StringResources.GetCachedString(1276867857) & Formatacao.Formata_Data(items.Value(StringResources.GetCachedString(1276867942)), NORRARA.Formatacao.FormatoDatas.ddmmyyyy) & StringResources.GetCachedString(1276867953) & ReportHelper.FormatTwoDecimals(CStr(items.Value(StringResources.GetCachedString(1276867912))), String.Empty) & StringResources.GetCachedString(1276846881)
                        items.MoveNext()
                    Loop
                    ' The wrapping fragments for the item section are added only if at least one
                    ' row was produced.
                    If text <> String.Empty Then result &= StringResources.GetCachedString(1276867928) & text & StringResources.GetCachedString(1276681040)
                End If
                result &= StringResources.GetCachedString(1276867127)
            ElseIf printMode = Visual.ModosImpressao.Monitor Then
                ' Monitor layout: plain text aligned with fixed runs of spaces, masks and dash
                ' rules 134 characters wide.
                result = ReportHelper.BuildAddressBlock(String.Empty, True, True, True, False, False, True, False, String.Empty)
                result &= StringResources.GetCachedString(1276867174)
                ' When the field is not 2, Space(20) stands in for the fragment so the document
                ' number that follows keeps its column.
                If Val(header.Value(StringResources.GetCachedString(1276824784))) = 2 Then result &= StringResources.GetCachedString(1276864969) Else result &= Space(20)
                result &= Space(52) & StringResources.GetCachedString(1276836831) & FormatEx(CStr(documentNumber), StringResources.GetCachedString(1276829225), False, True, False, False) & StringResources.GetCachedString(1276837057)
                result &= New String("-"c, 134) & StringResources.GetCachedString(1276644135)
                ' FormatEx receives masks made of runs of '@' (20, 40, 70 or 80 long) plus a
                ' cached suffix, one per field width in this layout.
                result &= StringResources.GetCachedString(1276867198) & FormatEx(CStr(header.Value(StringResources.GetCachedString(1276868245))), New String("@"c, 40) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276867162)
                result &= Space(20) & StringResources.GetCachedString(1276867495) & ReportHelper.FormatTwoDecimals(CStr(header.Value(StringResources.GetCachedString(1276651479))), String.Empty) & StringResources.GetCachedString(1276837057)
                result &= StringResources.GetCachedString(1276867509) & FormatEx(CStr(header.Value(StringResources.GetCachedString(1276868315))), New String("@"c, 20) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276836967)
                result &= Space(34) & StringResources.GetCachedString(1276867473) & FormatEx(CStr(header.Value(StringResources.GetCachedString(1276868102))), New String("@"c, 20) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276837057)
                result &= StringResources.GetCachedString(1276867563) & FormatEx(CStr(header.Value(StringResources.GetCachedString(1276650351))), New String("@"c, 80) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276867527)
                ' These are the same optional lines as in the other layout, under the same
                ' positive-count rule. Here the count, separator and value are joined first and
                ' then formatted as one 70-character field.
                If Val(header.Value(StringResources.GetCachedString(1276685264))) > 0 Then result &= StringResources.GetCachedString(1276867542) & FormatEx(CStr(Val(header.Value(StringResources.GetCachedString(1276685264))) & StringResources.GetCachedString(1276641789) & header.Value(StringResources.GetCachedString(1276853852))), New String("@"c, 70) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276837057)
                If Val(header.Value(StringResources.GetCachedString(1276868179))) > 0 Then result &= StringResources.GetCachedString(1276867378) & FormatEx(CStr(Val(header.Value(StringResources.GetCachedString(1276868179))) & StringResources.GetCachedString(1276641789) & header.Value(StringResources.GetCachedString(1276868533))), New String("@"c, 70) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276837057)
                If showDates = True Then
                    ' With dates on, the issue date is followed by 20 spaces and the validity
                    ' label. The date after that label is added only when validityDate is not
                    ' empty.
                    result &= StringResources.GetCachedString(1276867424) & Formata_Data(header.Value(StringResources.GetCachedString(1276868564)), NORRARA.Formatacao.FormatoDatas.ddmmyyyy) & Space(20) & StringResources.GetCachedString(1276867447) & If(validityDate = String.Empty, String.Empty, StringResources.GetCachedString(1276867404) & validityDate) & StringResources.GetCachedString(1276644135)
                Else
                    result &= StringResources.GetCachedString(1276867424) & Formata_Data(header.Value(StringResources.GetCachedString(1276868564)), NORRARA.Formatacao.FormatoDatas.ddmmyyyy) & StringResources.GetCachedString(1276644135)
                End If
                result &= StringResources.GetCachedString(1276867417) & If(Val(header.Value(StringResources.GetCachedString(1276867617))) = 1, StringResources.GetCachedString(1276843248), StringResources.GetCachedString(1276843242)) & StringResources.GetCachedString(1276867527)
                result &= StringResources.GetCachedString(1276866741) & If(Val(header.Value(StringResources.GetCachedString(1276867695))) = 1, StringResources.GetCachedString(1276843248), StringResources.GetCachedString(1276843242)) & StringResources.GetCachedString(1276867527)
                result &= New String("-"c, 134) & StringResources.GetCachedString(1276644135)
                ' Unlike the Documento layout, the notes value is printed as stored, with no
                ' separator replacement and no blank check.
                result &= StringResources.GetCachedString(1276835880) & header.Value(StringResources.GetCachedString(1276644303)) & StringResources.GetCachedString(1276644135)
                If items IsNot Nothing Then
                    text = String.Empty
                    Do While items.EOF = False
                        ' Item rows repeat the Documento row pieces but end with different closing
                        ' fragments.
                        text &= StringResources.GetCachedString(1276868047) & items.Value(StringResources.GetCachedString(1276846295)) & StringResources.GetCachedString(1276867889) & items.Value(StringResources.GetCachedString(1276867844)) & StringResources.GetCachedString(1276867857) & Formatacao.Formata_Data(items.Value(StringResources.GetCachedString(1276867942)), NORRARA.Formatacao.FormatoDatas.ddmmyyyy) & StringResources.GetCachedString(1276867953) & ReportHelper.FormatTwoDecimals(CStr(items.Value(StringResources.GetCachedString(1276867912))), String.Empty) & StringResources.GetCachedString(1276644207) & StringResources.GetCachedString(1276644135)
                        items.MoveNext()
                    Loop
                    ' The dash rule and the heading are emitted only when at least one item row
                    ' exists.
                    If text <> String.Empty Then
                        result &= New String("-"c, 134) & StringResources.GetCachedString(1276644135)
                        result &= StringResources.GetCachedString(1276866705) & text
                    End If
                End If
                ' Printer control codes from the class's _printer field go in front of the whole
                ' text: the normal-line code first, then the compressed code.
                If addPrinterCodes = True Then
                    result = _printer.LinhaNormal & _printer.Compactado & result
                End If
            End If
            ' The recordset references are dropped once the text is complete.
            items = Nothing
            header = Nothing
            Return result
        Catch ex As Exception
            ' Errors are shown through Geral.ExibeErros, and the caller gets the same empty string
            ' it gets when no header row exists.
            Geral.ExibeErros(ex, String.Empty)
            Return String.Empty
        End Try
    End Function

End Class
