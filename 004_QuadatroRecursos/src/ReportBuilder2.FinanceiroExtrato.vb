' Builds a printable statement for one document, identified by type, number and customer code, and
' returns it as a single string. The method first runs a header query and returns an empty string
' unless that query reports rows, then runs a second query for the entry rows. Header fields, a
' value read from another table and a number from BillingCalculator fill the top section, a
' customer block from ReportHelper follows, and the entry rows are appended one by one. The two
' print modes lay out the same data differently: formatted mode wraps it in fixed resource
' fragments, and text mode masks columns to fixed widths. Any exception is shown through
' NORRARA.Geral.ExibeErros and yields an empty string.
Partial Public NotInheritable Class ReportBuilder2

    ''' <summary>
    ''' The result is empty when the header query finds no rows, when printMode is neither
    ''' ImpressaoFormatada nor ImpressaoTexto, or when an exception is caught; compactText is read
    ''' only in text mode.
    ''' </summary>
    Public Function BuildReport(ByVal documentNumber As String, ByVal documentType As String, ByVal customerCode As Integer, ByVal compactText As Boolean, ByVal printMode As NORRARA.Visual.ModosImpressao) As String

        Try

            ' header is filled by the first query and entries by the second; both stay Nothing
            ' until their query assigns them.
            Dim entries As NORRARA.Dados.Recordset = Nothing
            Dim header As NORRARA.Dados.Recordset = Nothing
            Dim result As String = String.Empty

            ' Single quotes are doubled so the values can sit inside quoted SQL literals below,
            ' e.g. A'B becomes A''B; customerCode is an Integer and is concatenated unchanged.
            Dim safeNumber As String = Replace(documentNumber, "'", "''")
            Dim safeType As String = Replace(documentType, "'", "''")

            Dim database As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
            ' The header query joins resource fragments, a key string built by EnderecoService,
            ' and then the escaped type, the escaped number and the customer code, in that order.
            Dim headerSql As String = StringResources.GetCachedString(1276881935) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276858089), EnderecoService.TipoEntidade.VpVersao, EnderecoService.TipoRegistro.VpRelease) & StringResources.GetCachedString(1276881597) & safeType & StringResources.GetCachedString(1276881438) & safeNumber & StringResources.GetCachedString(1276881477) & customerCode
            Dim errorText As String = String.Empty
            ' Only a return above zero continues; zero or a negative value ends the method with an
            ' empty string before the entries query runs.
            If ((database.TBExecutaSql(headerSql, header, errorText, True, String.Empty) > 0) = False) Then Return String.Empty

            ' A separate handle from AppSession runs the entries query, whose filter carries the
            ' literal "2" between two fragments along with the same type, number and customer
            ' code.
            Dim entriesDatabase As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
            Dim entriesSql As String = StringResources.GetCachedString(1276879360) & safeType & StringResources.GetCachedString(1276879808) & safeNumber & StringResources.GetCachedString(1276881846) & customerCode & StringResources.GetCachedString(1276881818) & "2" & StringResources.GetCachedString(1276879632)
            errorText = String.Empty
            ' The return value is ignored here, so an empty entries query still yields a report;
            ' the loops below test only whether entries is Nothing.
            entriesDatabase.TBExecutaSql(entriesSql, entries, errorText, True, String.Empty)

            If (printMode = NORRARA.Visual.ModosImpressao.ImpressaoFormatada) Then

                ' This branch assigns result rather than appending to it, which replaces the
                ' initial empty string.
                result = StringResources.GetCachedString(1276881919)
                result &= StringResources.GetCachedString(1276865113)
                result &= StringResources.GetCachedString(1276870537)
                result &= StringResources.GetCachedString(1276865524)
                result &= StringResources.GetCachedString(1276865338)
                result &= StringResources.GetCachedString(1276865406)
                result &= StringResources.GetCachedString(1276864667)
                result &= ReportHelper.BuildAddressBlock(StringResources.GetCachedString(1276881721), True, True, True, True, False, True, False, String.Empty)
                result &= StringResources.GetCachedString(1276881770) & documentType & StringResources.GetCachedString(1276881050) & NORRARA.Formatacao.FormatEx(documentNumber, StringResources.GetCachedString(1276680204)) & StringResources.GetCachedString(1276837057)
                ' The header description is formatted with a mask of fifty @ placeholders followed
                ' by a resource fragment, the same mask used for the other text fields.
                result &= StringResources.GetCachedString(1276881133) & NORRARA.Formatacao.FormatEx(header.Value(StringResources.GetCachedString(1276650351)), New String("@", 50) & StringResources.GetCachedString(1276641638)) & StringResources.GetCachedString(1276847289)
                ' Val drops leading zeros and any trailing text from the first field, so "007"
                ' prints as 7; a separator fragment and a second header field follow it before the
                ' mask is applied.
                result &= StringResources.GetCachedString(1276881093) & NORRARA.Formatacao.FormatEx(CStr(Val(header.Value(StringResources.GetCachedString(1276868179))) & StringResources.GetCachedString(1276645201)) & header.Value(StringResources.GetCachedString(1276868533)), New String("@", 50) & StringResources.GetCachedString(1276641638)) & StringResources.GetCachedString(1276837057)
                result &= StringResources.GetCachedString(1276880930) & NORRARA.Formatacao.FormatEx(CStr(Val(header.Value(StringResources.GetCachedString(1276821836))) & StringResources.GetCachedString(1276645201)) & header.Value(StringResources.GetCachedString(1276880955)), New String("@", 50) & StringResources.GetCachedString(1276641638)) & StringResources.GetCachedString(1276837057)
                ' Space(6) and Space(5) on this line and the next set the horizontal gaps between
                ' the value and date fields on one printed line.
                result &= StringResources.GetCachedString(1276880905) & NORRARA.Formatacao.FormatEx(header.Value(StringResources.GetCachedString(1276651479)), StringResources.GetCachedString(1276881001)) & StringResources.GetCachedString(1276880962) & Space(6)
                result &= StringResources.GetCachedString(1276880979) & NORRARA.Formatacao.Formata_Data(header.Value(StringResources.GetCachedString(1276822729))) & StringResources.GetCachedString(1276644207) & Space(5)
                result &= StringResources.GetCachedString(1276881326) & NORRARA.Formatacao.Formata_Data(header.Value(StringResources.GetCachedString(1276867942))) & StringResources.GetCachedString(1276880962) & StringResources.GetCachedString(1276644135)
                ' TBLerCampoTabela reads one field from another table through a fresh AppSession
                ' handle, with a condition built from the same escaped number, escaped type and
                ' customer code.
                result &= StringResources.GetCachedString(1276881294) & NORRARA.Formatacao.FormatEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276879526), StringResources.GetCachedString(1276709989), StringResources.GetCachedString(1276870961) & safeNumber & StringResources.GetCachedString(1276881382) & safeType & StringResources.GetCachedString(1276645067) & customerCode), New String("@", 30) & StringResources.GetCachedString(1276641638)) & StringResources.GetCachedString(1276836967)
                ' LookupNumericValue receives the raw, unescaped type and number; ValEx turns its
                ' result into a number before it is formatted.
                result &= StringResources.GetCachedString(1276881403) & NORRARA.Formatacao.FormatEx(NORRARA.Numeros.ValEx(BillingCalculator.LookupNumericValue(documentType, documentNumber, customerCode, False)), StringResources.GetCachedString(1276836773)) & StringResources.GetCachedString(1276837057)
                result &= StringResources.GetCachedString(1276881356) & NORRARA.Formatacao.FormatEx(CStr(Val(header.Value(StringResources.GetCachedString(1276870051))) & StringResources.GetCachedString(1276645201)) & header.Value(StringResources.GetCachedString(1276868245)), New String("@", 50) & StringResources.GetCachedString(1276641638)) & StringResources.GetCachedString(1276837057)

                ' The customer block is built with one label; every run of exactly 134 "="
                ' characters is then removed, and each occurrence of the label is replaced by
                ' another fragment, ignoring case (start 1, count -1 means all).
                result &= Replace(Replace(ReportHelper.BuildCustomerBlock(customerCode, StringResources.GetCachedString(1276881199), True, True, False, False, False, False), New String("=", 134), String.Empty), StringResources.GetCachedString(1276881199), StringResources.GetCachedString(1276881214), 1, -1, CompareMethod.Text)
                result &= StringResources.GetCachedString(1276881182)

                result &= StringResources.GetCachedString(1276884647)
                result &= StringResources.GetCachedString(1276884725)

                ' When entries is Nothing, the entries section is left empty between its opening
                ' and closing fragments.
                If (entries Is Nothing = False) Then
                    While entries.EOF = False
                        ' Each row joins a date, the description, a value converted by
                        ' ValorNumerico, and the Val of one field plus a separator and another
                        ' field, each placed between fixed fragments.
                        result &= StringResources.GetCachedString(1276884585) & NORRARA.Formatacao.Formata_Data(entries.ValueDate(StringResources.GetCachedString(1276879348))) & StringResources.GetCachedString(1276884544) & entries.Value(StringResources.GetCachedString(1276650351)) & StringResources.GetCachedString(1276884560) & NORRARA.Formatacao.FormatEx(NORRARA.Numeros.ValorNumerico(entries.Value(StringResources.GetCachedString(1276651479))), StringResources.GetCachedString(1276676894)) & StringResources.GetCachedString(1276884908) & Val(entries.Value(StringResources.GetCachedString(1276870083))) & StringResources.GetCachedString(1276645201) & entries.Value(StringResources.GetCachedString(1276879219)) & StringResources.GetCachedString(1276681040)
                        ' Without MoveNext, EOF never becomes true and the loop never ends.
                        entries.MoveNext()
                    End While
                End If

                result &= StringResources.GetCachedString(1276884883)
                result &= StringResources.GetCachedString(1276835880)

                ' This header field is appended as it is, with no mask, after the closing
                ' fragments.
                result &= header.Value(StringResources.GetCachedString(1276644303))
                result &= StringResources.GetCachedString(1276830352)

            ElseIf (printMode = NORRARA.Visual.ModosImpressao.ImpressaoTexto) Then

                ' Text mode repeats the header fields of the formatted branch with different
                ' labels and separators, and it passes False instead of True as the fifth flag of
                ' the address block.
                result &= ReportHelper.BuildAddressBlock(StringResources.GetCachedString(1276884791), True, True, True, False, False, True, False, String.Empty)
                result &= StringResources.GetCachedString(1276884765) & documentType & StringResources.GetCachedString(1276881050) & NORRARA.Formatacao.FormatEx(documentNumber, StringResources.GetCachedString(1276680204)) & StringResources.GetCachedString(1276837057)
                result &= StringResources.GetCachedString(1276881133) & NORRARA.Formatacao.FormatEx(header.Value(StringResources.GetCachedString(1276650351)), New String("@", 50) & StringResources.GetCachedString(1276641638)) & StringResources.GetCachedString(1276847289)
                result &= StringResources.GetCachedString(1276881093) & NORRARA.Formatacao.FormatEx(CStr(Val(header.Value(StringResources.GetCachedString(1276868179))) & StringResources.GetCachedString(1276645201)) & header.Value(StringResources.GetCachedString(1276868533)), New String("@", 50) & StringResources.GetCachedString(1276641638)) & StringResources.GetCachedString(1276837057)
                result &= StringResources.GetCachedString(1276880930) & NORRARA.Formatacao.FormatEx(CStr(Val(header.Value(StringResources.GetCachedString(1276821836))) & StringResources.GetCachedString(1276645201)) & header.Value(StringResources.GetCachedString(1276880955)), New String("@", 50) & StringResources.GetCachedString(1276641638)) & StringResources.GetCachedString(1276837057)
                result &= StringResources.GetCachedString(1276884853) & NORRARA.Formatacao.FormatEx(header.Value(StringResources.GetCachedString(1276651479)), StringResources.GetCachedString(1276881001)) & StringResources.GetCachedString(1276644207) & Space(6)
                result &= StringResources.GetCachedString(1276880979) & NORRARA.Formatacao.Formata_Data(header.Value(StringResources.GetCachedString(1276822729))) & StringResources.GetCachedString(1276644207) & Space(5)
                result &= StringResources.GetCachedString(1276884813) & NORRARA.Formatacao.Formata_Data(header.Value(StringResources.GetCachedString(1276867942))) & StringResources.GetCachedString(1276644207) & StringResources.GetCachedString(1276644135)
                result &= StringResources.GetCachedString(1276881294) & NORRARA.Formatacao.FormatEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276879526), StringResources.GetCachedString(1276709989), StringResources.GetCachedString(1276870961) & safeNumber & StringResources.GetCachedString(1276881382) & safeType & StringResources.GetCachedString(1276645067) & customerCode), New String("@", 30) & StringResources.GetCachedString(1276641638)) & StringResources.GetCachedString(1276836967)
                result &= StringResources.GetCachedString(1276881403) & NORRARA.Formatacao.FormatEx(NORRARA.Numeros.ValEx(BillingCalculator.LookupNumericValue(documentType, documentNumber, customerCode, False)), StringResources.GetCachedString(1276836773)) & StringResources.GetCachedString(1276837057)
                result &= StringResources.GetCachedString(1276881356) & NORRARA.Formatacao.FormatEx(CStr(Val(header.Value(StringResources.GetCachedString(1276870051))) & StringResources.GetCachedString(1276645201)) & header.Value(StringResources.GetCachedString(1276868245)), New String("@", 50) & StringResources.GetCachedString(1276641638)) & StringResources.GetCachedString(1276837057)

                ' Unlike the formatted branch, the customer block is kept unchanged, including any
                ' "=" rules it contains.
                result &= ReportHelper.BuildCustomerBlock(customerCode, StringResources.GetCachedString(1276884133), True, True, False, False, False, False)
                ' The column heading is a fragment, 31 spaces, another fragment, then a rule of
                ' 134 dashes.
                result &= StringResources.GetCachedString(1276884150) & Space(31) & StringResources.GetCachedString(1276884114) & New String("-", 134) & StringResources.GetCachedString(1276644135)

                If (entries Is Nothing = False) Then
                    While entries.EOF = False
                        ' Each text row masks the description and the last field to forty @
                        ' positions and a fixed fragment to seventeen, and it formats the Val of
                        ' one field with its own mask, so the columns line up under the dash rule.
                        result &= NORRARA.Formatacao.Formata_Data(entries.ValueDate(StringResources.GetCachedString(1276879348))) & StringResources.GetCachedString(1276679867) & NORRARA.Formatacao.FormatEx(entries.Value(StringResources.GetCachedString(1276650351)), New String("@", 40) & StringResources.GetCachedString(1276641638)) & StringResources.GetCachedString(1276679867) & NORRARA.Formatacao.FormatEx(NORRARA.Numeros.ValorNumerico(entries.Value(StringResources.GetCachedString(1276651479))), StringResources.GetCachedString(1276836773)) & StringResources.GetCachedString(1276679867) & NORRARA.Formatacao.FormatEx(StringResources.GetCachedString(1276884221), New String("@", 17) & StringResources.GetCachedString(1276641638)) & StringResources.GetCachedString(1276884173) & NORRARA.Formatacao.FormatEx(Val(entries.Value(StringResources.GetCachedString(1276870083))), StringResources.GetCachedString(1276884187)) & StringResources.GetCachedString(1276645201) & NORRARA.Formatacao.FormatEx(entries.Value(StringResources.GetCachedString(1276879219)), New String("@", 40) & StringResources.GetCachedString(1276641638))
                        entries.MoveNext()
                    End While
                End If
                ' A 134-character "=" rule closes the rows, matching the width of the dash rule
                ' above.
                result &= StringResources.GetCachedString(1276644135) & New String("=", 134) & StringResources.GetCachedString(1276644135)
                result &= StringResources.GetCachedString(1276835880)

                result &= header.Value(StringResources.GetCachedString(1276644303))
                ' The _printer codes are prepended, so they come before all the text built above;
                ' they are added only when compactText is True.
                If (compactText = True) Then result = _printer.DesNegrito & _printer.DesSublinhado & _printer.Compactado & result

            End If

            ' Both recordset references are cleared before the result is returned.
            header = Nothing
            entries = Nothing

            Return result

        Catch ex As Exception
            ' Callers receive an empty string both here and when no header rows exist, so the two
            ' cases look the same from outside.
            Call NORRARA.Geral.ExibeErros(ex, String.Empty)
            Return String.Empty
        End Try

    End Function

End Class
