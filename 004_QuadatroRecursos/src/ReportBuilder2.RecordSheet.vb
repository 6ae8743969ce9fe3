' Builds a report for one record, identified by an integer code, either as HTML or as fixed-width
' plain text, by concatenating labelled field values. The main record is read once into
' rsRegistro. Up to three address lookups then reuse rsEndereco, keyed by
' EnderecoService.GetCodigoNumerico for the Residencial, Comercial and Cobranca types. Every
' label, separator, query text and column key comes from StringResources.GetCachedString, so the
' layout is set by those cached strings and the FormatEx masks rather than by literals here. A
' missing record or any exception yields an empty string.
Imports System.Data.SqlClient
Imports System.Web.Services
Imports NORRARA.Arquivos
Imports NORRARA.DataHora
Imports NORRARA.Formatacao
Imports NORRARA.Enderecos
Imports NORRARA.Geral
Imports NORRARA.MsgBox
Imports NORRARA.Dados
Imports QUAVOTRA.Conexao
Imports NORRARA

Partial Public NotInheritable Class ReportBuilder2

    ''' <summary>
    ''' Returns the finished report text, or String.Empty when the main lookup finds no row or any
    ''' step throws. The html flag picks one of two separate layouts that read the same record
    ''' columns. The compactado flag is read only in the plain-text branch, so it has no effect on
    ''' HTML output.
    ''' </summary>
    Public Function BuildRecordReport(ByVal codigo As Integer, ByVal compactado As Boolean, ByVal html As Boolean) As String
        Try
            ' Starts as Nothing and is expected to be filled by the TBExecutaSql call below. All
            ' later field reads index it by cached column keys.
            Dim rsRegistro As NORRARA.Dados.Recordset = Nothing
            ' In the HTML branch this is a fragment placed after some fields within a line. In the
            ' text branch it starts every output line, and it is also handed to QuebraTexto for
            ' wrapped lines.
            Dim prefixo As String
            Dim relatorio As String
            ' Shared by the three address lookups in each branch. It is set back to Nothing after
            ' a lookup so the next query starts without the previous row.
            Dim rsEndereco As Recordset = Nothing

            ' The record code is appended directly to the cached query text. A return of zero or
            ' less is treated as no row, so the method exits early with an empty string before any
            ' formatting. Every query in this method passes the same trailing arguments.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276839718) & codigo, rsRegistro, "", True, "", False) <= 0 Then
                BuildRecordReport = String.Empty
                Exit Function
            End If


            ' Both branches follow the same section order: header, identity fields, person-type
            ' block, two yes/no flags, an optional linked value, contact fields, addresses, then
            ' text notes. Only the rendering differs.
            If html Then

                ' Unlike the text branch, this prefix is not placed at the start of each line. It
                ' is inserted between values that share a line.
                prefixo = StringResources.GetCachedString(1276839095)

                Dim anexos As AttachmentStore = AppSession.Session.FieldValues.GetAttachmentStore()
                ' Asks the session's attachment store to write the Foto attachment stored under
                ' this code out to a file. The returned path is used only after the existence
                ' check below.
                Dim arquivoFoto As String = anexos.ExtractImageToFile(AttachmentStore.AttachmentCategory.Foto, CStr(codigo), 0, Nothing, True, True, "")

                ' The header is built by ReportHelper.BuildAddressBlock from a cached label plus
                ' the code, formatted with a cached mask. The boolean arguments are positional
                ' options of that helper.
                relatorio = ReportHelper.BuildAddressBlock(StringResources.GetCachedString(1276839058) & FormatEx(CStr(codigo), StringResources.GetCachedString(1276829225), False, True, False, False), True, False, False, True, False, True, False, "") & StringResources.GetCachedString(1276839123)

                relatorio &= StringResources.GetCachedString(1276838951)

                ' The image fragment is added only when the path is non-blank and ArquivoExiste
                ' confirms the file. A record without a stored photo therefore gets no image
                ' reference at all.
                If Trim(arquivoFoto) <> "" AndAlso ArquivoExiste(arquivoFoto, False) Then
                    relatorio &= StringResources.GetCachedString(1276839037) & arquivoFoto & StringResources.GetCachedString(1276839001)
                End If

                ' Val yields 0 for empty or non-numeric text, so only a value that parses to
                ' exactly 1 takes the first fragment. For example, "1" picks the first fragment,
                ' while "2", "" or "x" all fall to Else. The same column drives the person-type
                ' block further down in both branches.
                If Val(rsRegistro(StringResources.GetCachedString(1276682126))) = 1 Then
                    relatorio &= StringResources.GetCachedString(1276839314)
                Else
                    relatorio &= StringResources.GetCachedString(1276839359)
                End If

                ' The FormatEx mask is a run of '@' characters plus a cached suffix. The run
                ' length varies by field: 80 here, and 40 or 15 elsewhere.
                relatorio &= StringResources.GetCachedString(1276685624) & FormatEx(CStr(rsRegistro(StringResources.GetCachedString(1276645214))), New String("@"c, 80) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276679749)
                relatorio &= StringResources.GetCachedString(1276839321) & Formata_Data(rsRegistro(StringResources.GetCachedString(1276824611)), FormatoDatas.DDMMAAAA) & StringResources.GetCachedString(1276679749)

                relatorio &= StringResources.GetCachedString(1276839415) & FormatEx(CStr(rsRegistro(StringResources.GetCachedString(1276684804))), New String("@"c, 40) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276679749)
                relatorio &= StringResources.GetCachedString(1276839364) & FormatEx(CStr(rsRegistro(StringResources.GetCachedString(1276839389))), New String("@"c, 40) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276679749)

                ' Same type flag as above. A value of 1 emits a date with computed age, a
                ' CPF-formatted document and two more fields. Anything else emits a CNPJ-formatted
                ' document and one extra field.
                If Val(rsRegistro(StringResources.GetCachedString(1276682126))) = 1 Then
                    relatorio &= StringResources.GetCachedString(1276839223) & prefixo & StringResources.GetCachedString(1276839189)

                    ' Values at or before the literal cut-off, which is the lowest value the SQL
                    ' Server datetime type can hold, get a fixed placeholder instead of a date and
                    ' age.
                    If rsRegistro(StringResources.GetCachedString(1276839281)) > #1/1/1753# Then
                        ' The same column is read twice: once formatted as DDMMAAAA for display,
                        ' and once converted with CDate and passed to CalculaIdade. The age is
                        ' placed between two cached fragments.
                        relatorio &= Formata_Data(rsRegistro(StringResources.GetCachedString(1276839281)), FormatoDatas.DDMMAAAA) & StringResources.GetCachedString(1276839258) & CalculaIdade(CDate(rsRegistro(StringResources.GetCachedString(
                            1276839281)))) & StringResources.GetCachedString(1276838571)
                    Else
                        relatorio &= StringResources.GetCachedString(1276839238)
                    End If

                    relatorio &= StringResources.GetCachedString(1276679749)
                    ' This column is formatted as CPF here and as CNPJ in the Else branch. One
                    ' stored value therefore holds either document, and the type flag decides how
                    ' it is rendered.
                    relatorio &= StringResources.GetCachedString(1276680332) & Formata_CPF(CStr(rsRegistro(StringResources.GetCachedString(1276679439)))) & prefixo
                    ' This column is also shared with the Else branch, where it appears under a
                    ' different cached label.
                    relatorio &= StringResources.GetCachedString(1276679516) & rsRegistro(StringResources.GetCachedString(1276679450)) & prefixo
                    relatorio &= StringResources.GetCachedString(1276838580) & rsRegistro(StringResources.GetCachedString(1276838542)) & StringResources.GetCachedString(1276679749)
                Else
                    relatorio &= StringResources.GetCachedString(1276838554)
                    relatorio &= StringResources.GetCachedString(1276680426) & Formata_CNPJ(CStr(rsRegistro(StringResources.GetCachedString(1276679439)))) & prefixo
                    relatorio &= StringResources.GetCachedString(1276838592) & rsRegistro(StringResources.GetCachedString(1276679450)) & StringResources.GetCachedString(1276679749)
                End If


                ' Two yes/no flags follow, each chosen with Val = 1. In this branch the second
                ' flag's Else fragment differs from the first flag's. In the text branch both use
                ' the same Else fragment.
                relatorio &= StringResources.GetCachedString(1276838620)

                If Val(rsRegistro(StringResources.GetCachedString(1276838451))) = 1 Then
                    relatorio &= StringResources.GetCachedString(1276641465)
                Else
                    relatorio &= StringResources.GetCachedString(1276644595)
                End If
                relatorio &= StringResources.GetCachedString(1276838402) & prefixo
                relatorio &= StringResources.GetCachedString(1276838419)


                If Val(rsRegistro(StringResources.GetCachedString(1276838424))) = 1 Then
                    relatorio &= StringResources.GetCachedString(1276641465)
                Else
                    relatorio &= StringResources.GetCachedString(1276838507)
                End If

                relatorio &= StringResources.GetCachedString(1276838464)

                ' The section appears only when this column parses to a non-zero number; empty or
                ' non-numeric text gives 0 and omits it. When shown, it prints another column
                ' followed by this number between cached fragments.
                If Val(rsRegistro(StringResources.GetCachedString(1276682506))) <> 0 Then
                    relatorio &= StringResources.GetCachedString(1276838494) & rsRegistro(StringResources.GetCachedString(1276838833)) & StringResources.GetCachedString(1276641359) & rsRegistro(StringResources.GetCachedString(1276682506)) & StringResources.GetCachedString(1276644587)
                    relatorio &= StringResources.GetCachedString(1276679749)
                End If

                ' Contact-style fields follow. The first three use a 15-character mask and the
                ' last two an 80-character mask, each ending with the same line-closing fragment
                ' used throughout the HTML branch.
                relatorio &= StringResources.GetCachedString(1276838951)
                relatorio &= StringResources.GetCachedString(1276838790) & FormatEx(CStr(rsRegistro(StringResources.GetCachedString(1276679521))), New String("@"c, 15) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276679749)
                relatorio &= StringResources.GetCachedString(1276838800) & FormatEx(CStr(rsRegistro(StringResources.GetCachedString(1276679533))), New String("@"c, 15) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276679749)
                relatorio &= StringResources.GetCachedString(1276838880) & FormatEx(CStr(rsRegistro(StringResources.GetCachedString(1276682164))), New String("@"c, 15) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276679749)
                relatorio &= StringResources.GetCachedString(1276838893) & FormatEx(CStr(rsRegistro(StringResources.GetCachedString(1276681375))), New String("@"c, 80) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276679749)
                relatorio &= StringResources.GetCachedString(1276838908) & FormatEx(CStr(rsRegistro(StringResources.GetCachedString(1276680702))), New String("@"c, 80) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276679749)
                ' GetCodigoNumerico derives the lookup key from the record code, the Paciente
                ' entity type and the Residencial record type. Only a positive row count adds the
                ' section, so a record with no such address simply omits it.
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276647905) & EnderecoService.GetCodigoNumerico(codigo, EnderecoService.TipoEntidade.Paciente, EnderecoService.TipoRegistro.Residencial), rsEndereco, "", True, "", False) > 0 Then
                    ' MontaEnderecoMemo assembles seven address columns into one block, separated
                    ' by the string the text branch uses to end lines. Replace then swaps every
                    ' such separator for the HTML line-closing fragment, so the block renders as
                    ' separate lines.
                    relatorio &= StringResources.GetCachedString(1276838862) & Replace(MontaEnderecoMemo(CStr(rsEndereco(StringResources.GetCachedString(1276647885))), CStr(rsEndereco(StringResources.GetCachedString(1276647699))), CStr(rsEndereco(StringResources.GetCachedString(1276648922))), CStr(rsEndereco(StringResources.GetCachedString(1276647899))), CStr(rsEndereco(StringResources.GetCachedString(1276647716))), CStr(rsEndereco(StringResources.GetCachedString(1276647743))), CStr(rsEndereco(StringResources.GetCachedString(1276647729))), "", StringResources.GetCachedString(1276647805), True, StringResources.GetCachedString(1276644135)), StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276679749))
                End If
                ' Cleared before the next lookup so a failed commercial query cannot show the
                ' residential row's values.
                rsEndereco = Nothing


                ' Same pattern as the residential lookup, using the Comercial record type and its
                ' own cached heading.
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276647905) & EnderecoService.GetCodigoNumerico(codigo, EnderecoService.TipoEntidade.Paciente, EnderecoService.TipoRegistro.Comercial), rsEndereco, "", True, "", False) > 0 Then
                    relatorio &= StringResources.GetCachedString(1276838694) & Replace(MontaEnderecoMemo(CStr(rsEndereco(StringResources.GetCachedString(1276647885))), CStr(rsEndereco(StringResources.GetCachedString(1276647699))), CStr(rsEndereco(StringResources.GetCachedString(1276648922))), CStr(rsEndereco(StringResources.GetCachedString(1276647899))), CStr(rsEndereco(StringResources.GetCachedString(1276647716))), CStr(rsEndereco(StringResources.GetCachedString(1276647743))), CStr(rsEndereco(StringResources.GetCachedString(1276647729))), "", StringResources.GetCachedString(1276647805), True, StringResources.GetCachedString(1276644135)), StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276679749))
                End If
                rsEndereco = Nothing


                ' Same pattern again for the Cobranca record type. rsEndereco is not cleared after
                ' this lookup, since it is not read again in this branch.
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276647905) & EnderecoService.GetCodigoNumerico(codigo, EnderecoService.TipoEntidade.Paciente, EnderecoService.TipoRegistro.Cobranca), rsEndereco, "", True, "", False) > 0 Then
                    relatorio &= StringResources.GetCachedString(1276838666) & Replace(MontaEnderecoMemo(CStr(rsEndereco(StringResources.GetCachedString(1276647885))), CStr(rsEndereco(StringResources.GetCachedString(1276647699))), CStr(rsEndereco(StringResources.GetCachedString(1276648922))), CStr(rsEndereco(StringResources.GetCachedString(1276647899))), CStr(rsEndereco(StringResources.GetCachedString(1276647716))), CStr(rsEndereco(StringResources.GetCachedString(1276647743))), CStr(rsEndereco(StringResources.GetCachedString(1276647729))), "", StringResources.GetCachedString(1276647805), True, StringResources.GetCachedString(1276644135)), StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276679749))
                End If


                ' A note section is printed only when its field holds something other than
                ' whitespace. Its content is appended with markup characters encoded.
                If Trim(CStr(rsRegistro(StringResources.GetCachedString(1276838766)))) <> "" Then
                    relatorio &= StringResources.GetCachedString(1276838722)
                    relatorio &= System.Net.WebUtility.HtmlEncode(CStr(rsRegistro(StringResources.GetCachedString(1276838766)))) & StringResources.GetCachedString(1276679749)
                End If

                ' Second optional note field. It follows the same skip-if-blank and encode rule as
                ' the one before, with its own heading.
                If Trim(CStr(rsRegistro(StringResources.GetCachedString(1276838139)))) <> "" Then
                    relatorio &= StringResources.GetCachedString(1276838092)
                    relatorio &= System.Net.WebUtility.HtmlEncode(CStr(rsRegistro(StringResources.GetCachedString(1276838139)))) & StringResources.GetCachedString(1276679749)
                End If

                ' Third optional note field, under the same rule.
                If Trim(CStr(rsRegistro(StringResources.GetCachedString(1276837943)))) <> "" Then
                    relatorio &= StringResources.GetCachedString(1276837898)
                    relatorio &= System.Net.WebUtility.HtmlEncode(CStr(rsRegistro(StringResources.GetCachedString(1276837943)))) & StringResources.GetCachedString(1276679749)
                End If

                relatorio &= StringResources.GetCachedString(1276837999)
                ' This last note field is printed even when blank. Appending "" forces string
                ' concatenation, so the value reaches HtmlEncode as text without the CStr used on
                ' the other notes.
                relatorio &= System.Net.WebUtility.HtmlEncode(rsRegistro(StringResources.GetCachedString(1276644303)) & "") & StringResources.GetCachedString(1276679749)

                ' Closes the HTML report with the same fragment that ends each field line.
                relatorio &= StringResources.GetCachedString(1276679749)

            Else
                ' Every plain-text line below begins with this prefix, so changing it shifts the
                ' whole layout, including the wrapped note lines.
                prefixo = StringResources.GetCachedString(1276838302)

                ' A rule of 124 dashes frames the header and separates later sections. The
                ' sections below keep their content within this width.
                relatorio = prefixo & New String("-"c, 124) & StringResources.GetCachedString(1276644135)
                ' CentralizaTexto centres the title within 62 characters, exactly half the
                ' 124-character rule.
                relatorio &= prefixo & CentralizaTexto("", StringResources.GetCachedString(1276838382), 62) & StringResources.GetCachedString(1276644135)
                ' The second header line centres a cached label followed by the record code,
                ' formatted with the same mask the HTML header uses.
                relatorio &= prefixo & CentralizaTexto("", StringResources.GetCachedString(1276838342) & FormatEx(CStr(codigo), StringResources.GetCachedString(1276829225), False, True, False, False), 62) & StringResources.GetCachedString(1276644135)
                relatorio &= prefixo & New String("-"c, 124) & StringResources.GetCachedString(1276644135)


                ' Identity fields, one per line, each padded through a FormatEx mask so values
                ' line up in fixed columns.
                relatorio &= prefixo & StringResources.GetCachedString(1276838358) & FormatEx(CStr(rsRegistro(StringResources.GetCachedString(1276645214))), New String("@"c, 80) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276644135)
                relatorio &= prefixo & StringResources.GetCachedString(1276838191) & Formata_Data(rsRegistro(StringResources.GetCachedString(1276824611)), FormatoDatas.DDMMAAAA) & StringResources.GetCachedString(1276838157) & StringResources.GetCachedString(1276644135)
                relatorio &= prefixo & StringResources.GetCachedString(1276838175) & FormatEx(CStr(rsRegistro(StringResources.GetCachedString(1276684804))), New String("@"c, 40) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276838260)
                relatorio &= prefixo & StringResources.GetCachedString(1276839364) & FormatEx(CStr(rsRegistro(StringResources.GetCachedString(1276839389))), New String("@"c, 40) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276838260)


                ' Same type flag as in the HTML branch. Here the date is printed without the
                ' cut-off check or an age, and the document goes through FormatEx with a
                ' 40-character mask so the following field starts at a fixed column.
                If Val(rsRegistro(StringResources.GetCachedString(1276682126))) = 1 Then
                    relatorio &= prefixo & StringResources.GetCachedString(1276838213) & Formata_Data(rsRegistro(StringResources.GetCachedString(1276839281)), FormatoDatas.DDMMAAAA) & StringResources.GetCachedString(1276644135)

                    ' This line is not terminated. The next two appends continue it, and the line
                    ' ends only after the third field.
                    relatorio &= prefixo & StringResources.GetCachedString(1276841628) & FormatEx(Formata_CPF(CStr(rsRegistro(StringResources.GetCachedString(1276679439)))), New String("@"c, 40) & StringResources.GetCachedString(1276641638), False, True, False, False)
                    relatorio &= StringResources.GetCachedString(1276841717) & FormatEx(CStr(rsRegistro(StringResources.GetCachedString(1276679450))), New String("@"c, 20) & StringResources.GetCachedString(1276641638), False, True, False, False)
                    relatorio &= StringResources.GetCachedString(1276838580) & rsRegistro(StringResources.GetCachedString(1276838542)) & StringResources.GetCachedString(1276644135)
                Else
                    ' For the non-1 case, a fixed cached line is written first. The CNPJ and the
                    ' shared second column then follow on one line.
                    relatorio &= prefixo & StringResources.GetCachedString(1276841672)
                    relatorio &= prefixo & StringResources.GetCachedString(1276841526) & FormatEx(Formata_CNPJ(CStr(rsRegistro(StringResources.GetCachedString(1276679439)))), New String("@"c, 40) & StringResources.GetCachedString(1276641638), False, True, False, False)
                    relatorio &= StringResources.GetCachedString(1276841487) & FormatEx(CStr(rsRegistro(StringResources.GetCachedString(1276679450))), New String("@"c, 20) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276644135)
                End If

                ' Both yes/no flags are written on one line, each choosing between a fragment for
                ' 1 and a shared fragment for anything else.
                relatorio &= prefixo & StringResources.GetCachedString(1276841576)

                If Val(rsRegistro(StringResources.GetCachedString(1276838451))) = 1 Then
                    relatorio &= StringResources.GetCachedString(1276641465)
                Else
                    relatorio &= StringResources.GetCachedString(1276644595)
                End If

                relatorio &= StringResources.GetCachedString(1276841540)
                relatorio &= StringResources.GetCachedString(1276838419)

                If Val(rsRegistro(StringResources.GetCachedString(1276838424))) = 1 Then
                    relatorio &= StringResources.GetCachedString(1276641465)
                Else
                    relatorio &= StringResources.GetCachedString(1276644595)
                End If

                relatorio &= StringResources.GetCachedString(1276841891)

                ' Printed only when the column parses to non-zero, as in the HTML branch. Here the
                ' number comes first and the related value second, padded to 40 characters.
                If Val(rsRegistro(StringResources.GetCachedString(1276682506))) <> 0 Then
                    relatorio &= prefixo & StringResources.GetCachedString(1276841909) & rsRegistro(StringResources.GetCachedString(1276682506)) & StringResources.GetCachedString(1276645201)
                    relatorio &= FormatEx(CStr(rsRegistro(StringResources.GetCachedString(1276838833))), New String("@"c, 40) & StringResources.GetCachedString(1276641638), False, True, False, False)
                    relatorio &= StringResources.GetCachedString(1276841875)
                End If

                ' A rule opens the contact section. The three 15-character fields share one line,
                ' ended only by the last of them; the two 80-character fields each take a line.
                relatorio &= prefixo & New String("-"c, 124) & StringResources.GetCachedString(1276644135)
                relatorio &= prefixo & StringResources.GetCachedString(1276841955) & FormatEx(CStr(rsRegistro(StringResources.GetCachedString(1276679521))), New String("@"c, 15) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276841976)
                relatorio &= StringResources.GetCachedString(1276838800) & FormatEx(CStr(rsRegistro(StringResources.GetCachedString(1276679533))), New String("@"c, 15) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276841934)
                relatorio &= StringResources.GetCachedString(1276838880) & FormatEx(CStr(rsRegistro(StringResources.GetCachedString(1276682164))), New String("@"c, 15) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276644135)
                relatorio &= prefixo & StringResources.GetCachedString(1276841947) & FormatEx(CStr(rsRegistro(StringResources.GetCachedString(1276681375))), New String("@"c, 80) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276644135)
                relatorio &= prefixo & StringResources.GetCachedString(1276841776) & FormatEx(CStr(rsRegistro(StringResources.GetCachedString(1276680702))), New String("@"c, 80) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276644135)
                ' Residential address. Instead of MontaEnderecoMemo, each column is padded with
                ' its own mask and placed at fixed positions across two lines, after a separating
                ' rule.
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276647905) & EnderecoService.GetCodigoNumerico(codigo, EnderecoService.TipoEntidade.Paciente, EnderecoService.TipoRegistro.Residencial), rsEndereco, "", True, "", False) > 0 Then
                    relatorio &= prefixo & New String("-"c, 124) & StringResources.GetCachedString(1276644135)
                    relatorio &= prefixo & StringResources.GetCachedString(1276841737) & FormatEx(CStr(rsEndereco(StringResources.GetCachedString(1276647885))), New String("@"c, 40) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276678186)
                    relatorio &= StringResources.GetCachedString(1276841830) & FormatEx(CStr(rsEndereco(StringResources.GetCachedString(1276647699))), New String("@"c, 10) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276841846)
                    ' The number column is appended without a mask, so its width varies with the
                    ' stored value.
                    relatorio &= StringResources.GetCachedString(1276841853) & rsEndereco(StringResources.GetCachedString(1276648922)) & StringResources.GetCachedString(1276644135)
                    relatorio &= prefixo & StringResources.GetCachedString(1276841814) & FormatEx(CStr(rsEndereco(StringResources.GetCachedString(1276647899))), New String("@"c, 15) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276841976)
                    relatorio &= StringResources.GetCachedString(1276841135) & FormatEx(CStr(rsEndereco(StringResources.GetCachedString(1276647716))), New String("@"c, 20) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276644595)
                    ' These two columns use cached masks instead of '@' runs, so their layout
                    ' comes entirely from StringResources.
                    relatorio &= StringResources.GetCachedString(1276841151) & FormatEx(CStr(rsEndereco(StringResources.GetCachedString(1276647729))), StringResources.GetCachedString(1276827962), False, True, False, False) & StringResources.GetCachedString(1276841096)
                    relatorio &= StringResources.GetCachedString(1276841186) & FormatEx(CStr(rsEndereco(StringResources.GetCachedString(1276647743))), StringResources.GetCachedString(1276680204), False, True, False, False) & StringResources.GetCachedString(1276644135)
                End If
                ' Cleared before the commercial lookup, matching the HTML branch.
                rsEndereco = Nothing



                ' Same fixed-position layout for the Comercial address, under a different heading.
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276647905) & EnderecoService.GetCodigoNumerico(codigo, EnderecoService.TipoEntidade.Paciente, EnderecoService.TipoRegistro.Comercial), rsEndereco, "", True, "", False) > 0 Then
                    relatorio &= prefixo & New String("-"c, 124) & StringResources.GetCachedString(1276644135)
                    relatorio &= prefixo & StringResources.GetCachedString(1276841202) & FormatEx(CStr(rsEndereco(StringResources.GetCachedString(1276647885))), New String("@"c, 40) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276678186)
                    relatorio &= StringResources.GetCachedString(1276841830) & FormatEx(CStr(rsEndereco(StringResources.GetCachedString(1276647699))), New String("@"c, 10) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276841846)
                    relatorio &= StringResources.GetCachedString(1276841853) & rsEndereco(StringResources.GetCachedString(1276648922)) & StringResources.GetCachedString(1276644135)
                    relatorio &= prefixo & StringResources.GetCachedString(1276841814) & FormatEx(CStr(rsEndereco(StringResources.GetCachedString(1276647899))), New String("@"c, 15) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276841976)
                    relatorio &= StringResources.GetCachedString(1276841135) & FormatEx(CStr(rsEndereco(StringResources.GetCachedString(1276647716))), New String("@"c, 20) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276644595)
                    relatorio &= StringResources.GetCachedString(1276841151) & FormatEx(CStr(rsEndereco(StringResources.GetCachedString(1276647729))), StringResources.GetCachedString(1276827962), False, True, False, False) & StringResources.GetCachedString(1276841096)
                    relatorio &= StringResources.GetCachedString(1276841186) & FormatEx(CStr(rsEndereco(StringResources.GetCachedString(1276647743))), StringResources.GetCachedString(1276680204), False, True, False, False) & StringResources.GetCachedString(1276644135)
                End If
                rsEndereco = Nothing


                ' Same layout for the Cobranca address.
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276647905) & EnderecoService.GetCodigoNumerico(codigo, EnderecoService.TipoEntidade.Paciente, EnderecoService.TipoRegistro.Cobranca), rsEndereco, "", True, "", False) > 0 Then
                    relatorio &= prefixo & New String("-"c, 124) & StringResources.GetCachedString(1276644135)
                    relatorio &= prefixo & StringResources.GetCachedString(1276841163) & FormatEx(CStr(rsEndereco(StringResources.GetCachedString(1276647885))), New String("@"c, 40) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276678186)
                    relatorio &= StringResources.GetCachedString(1276841830) & FormatEx(CStr(rsEndereco(StringResources.GetCachedString(1276647699))), New String("@"c, 10) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276841846)
                    relatorio &= StringResources.GetCachedString(1276841853) & rsEndereco(StringResources.GetCachedString(1276648922)) & StringResources.GetCachedString(1276644135)
                    relatorio &= prefixo & StringResources.GetCachedString(1276841814) & FormatEx(CStr(rsEndereco(StringResources.GetCachedString(1276647899))), New String("@"c, 15) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276841976)
                    relatorio &= StringResources.GetCachedString(1276841135) & FormatEx(CStr(rsEndereco(StringResources.GetCachedString(1276647716))), New String("@"c, 20) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276644595)
                    relatorio &= StringResources.GetCachedString(1276841151) & FormatEx(CStr(rsEndereco(StringResources.GetCachedString(1276647729))), StringResources.GetCachedString(1276827962), False, True, False, False) & StringResources.GetCachedString(1276841096)
                    relatorio &= StringResources.GetCachedString(1276841186) & FormatEx(CStr(rsEndereco(StringResources.GetCachedString(1276647743))), StringResources.GetCachedString(1276680204), False, True, False, False) & StringResources.GetCachedString(1276644135)
                End If


                ' Each non-blank note gets its own rule and heading. QuebraTexto wraps the text at
                ' 120 characters and passes prefixo for the wrapped lines. Unlike the HTML branch,
                ' no encoding is applied.
                If Trim(CStr(rsRegistro(StringResources.GetCachedString(1276838766)))) <> "" Then
                    relatorio &= prefixo & New String("-"c, 124) & StringResources.GetCachedString(1276644135)
                    relatorio &= prefixo & StringResources.GetCachedString(1276840992) & QuebraTexto(CStr(rsRegistro(StringResources.GetCachedString(1276838766))), 120, prefixo, False)
                End If

                If Trim(CStr(rsRegistro(StringResources.GetCachedString(1276838139)))) <> "" Then
                    relatorio &= prefixo & New String("-"c, 124) & StringResources.GetCachedString(1276644135)
                    relatorio &= prefixo & StringResources.GetCachedString(1276840963) & QuebraTexto(CStr(rsRegistro(StringResources.GetCachedString(1276838139))), 120, prefixo, False)
                End If

                If Trim(CStr(rsRegistro(StringResources.GetCachedString(1276837943)))) <> "" Then
                    relatorio &= prefixo & New String("-"c, 124) & StringResources.GetCachedString(1276644135)
                    relatorio &= prefixo & StringResources.GetCachedString(1276841059) & QuebraTexto(CStr(rsRegistro(StringResources.GetCachedString(1276837943))), 120, prefixo, False)
                End If
                ' The last note field is always printed, framed by a rule above and below, even
                ' when empty.
                relatorio &= prefixo & New String("-"c, 124) & StringResources.GetCachedString(1276644135)
                relatorio &= prefixo & StringResources.GetCachedString(1276841085) & QuebraTexto(CStr(rsRegistro(StringResources.GetCachedString(1276644303))), 120, prefixo, False)
                relatorio &= prefixo & New String("-"c, 124) & StringResources.GetCachedString(1276644135)
                ' The whole text report is passed through AjustaMargemDireita with a width of 134
                ' and a cached argument, after all sections have been appended.
                relatorio = AjustaMargemDireita(relatorio, StringResources.GetCachedString(1276841046), 134)
                ' Printer control sequences are prepended only on request and only after the
                ' margin adjustment, so they are not subject to that width handling. LinhaNormal
                ' comes before Compactado.
                If compactado Then
                    relatorio = _printer.LinhaNormal & _printer.Compactado & relatorio
                End If

            End If

            ' Drops the reference to the main row before returning the assembled text.
            rsRegistro = Nothing
            BuildRecordReport = relatorio

        Catch ex As Exception
            ' Errors are reported through ExibeErros and produce the same empty result as a
            ' missing record, so callers cannot tell the two cases apart from the return value.
            Call ExibeErros(ex, "")
            BuildRecordReport = String.Empty
        End Try
    End Function

End Class
