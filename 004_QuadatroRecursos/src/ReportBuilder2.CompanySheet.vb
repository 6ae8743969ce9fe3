' Produces a company data sheet as one string, either as HTML fragments or as fixed-width plain
' text, from the company record and related rows queried through AppSession.GetDatabase().
' BuildCompanyDataReport reads the company row first and returns an empty string when that query
' yields nothing. The rest of the sheet is built from that row plus further queries: one whose
' rows are listed one per line, and two address queries keyed by EnderecoService.GetCodigoNumerico
' for the principal and billing records. Both layouts read the same fields in nearly the same
' order but differ in line terminators, padding and separator rules. Only the text layout uses the
' shared _printer member, prepending its control strings when compact output is requested.
Partial Public NotInheritable Class ReportBuilder2

    ''' <summary>
    ''' Returns the finished sheet, or an empty string in two cases that callers cannot tell apart:
    ''' the company query returns zero or less, or an exception is raised, which is first reported
    ''' through NORRARA.Geral.ExibeErros. The compactado flag is read only in the text branch, so
    ''' HTML output is the same whatever value is passed. All SQL text, labels, markup and field
    ''' names come from StringResources.GetCachedString by numeric id, so changing a label or column
    ''' means changing the resource entry.
    ''' </summary>
    Public Function BuildCompanyDataReport(ByVal compactado As Boolean, ByVal html As Boolean) As String
        Dim texto As String
        Dim margem As String
        Try

            ' rsEmpresa stays on the company row for the whole method, while rs is reused for each
            ' secondary query and reset to Nothing after each one.
            Dim rsEmpresa As NORRARA.Dados.Recordset = Nothing
            Dim rs As NORRARA.Dados.Recordset = Nothing

            ' Every later rsEmpresa.Value read comes from the current row without MoveNext, so if
            ' this query returns several rows only the first is shown.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276841054), rsEmpresa, String.Empty, True, String.Empty, False) <= 0 Then
                Return String.Empty
            End If

            ' Every HTML line ends with the 1276679749 terminator, while the text branch ends
            ' lines with 1276644135; the address blocks below rely on that pairing.
            If html Then
                ' In this branch margem is used once, after the second field, rather than
                ' prefixing every line as in the text branch.
                margem = StringResources.GetCachedString(1276841365)
                ' The heading uses resource 1276841462, the same id the text branch centres in its
                ' title bar.
                texto = ReportHelper.BuildAddressBlock(StringResources.GetCachedString(1276841462), True, False, False, html, False, True, False, String.Empty)
                texto &= StringResources.GetCachedString(1276841416)
                ' FormatEx receives a mask built from a run of '@' characters plus the shared
                ' suffix 1276641638. Here the run is 80 long, and other fields use 40, 20, 15 or
                ' 10; for example, New String("@"c, 20) gives twenty '@' before the suffix.
                texto &= StringResources.GetCachedString(1276841340) & NORRARA.Formatacao.FormatEx(CStr(rsEmpresa.Value(StringResources.GetCachedString(1276645214))), New String("@"c, 80) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276679749)
                texto &= StringResources.GetCachedString(1276841294) & rsEmpresa.Value(StringResources.GetCachedString(1276840611)) & margem
                texto &= StringResources.GetCachedString(1276840625) & rsEmpresa.Value(StringResources.GetCachedString(1276840585)) & StringResources.GetCachedString(1276679749)

                ' Val turns the type field into a number and yields 0 for blank or non-numeric
                ' text. Only a value of 1 takes this branch with Formata_CPF; "2", "0" or an empty
                ' field all fall to the Else branch with Formata_CNPJ.
                If Val(rsEmpresa.Value(StringResources.GetCachedString(1276682126))) = 1 Then
                    texto &= StringResources.GetCachedString(1276840674)
                    texto &= StringResources.GetCachedString(1276680332) & NORRARA.Formatacao.FormatEx(NORRARA.Formatacao.Formata_CPF(CStr(rsEmpresa.Value(StringResources.GetCachedString(1276679439)))), New String("@"c, 40) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276679749)
                    texto &= StringResources.GetCachedString(1276679516) & NORRARA.Formatacao.FormatEx(CStr(rsEmpresa.Value(StringResources.GetCachedString(1276679450))), New String("@"c, 20) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276679749)
                Else
                    texto &= StringResources.GetCachedString(1276838554)
                    texto &= StringResources.GetCachedString(1276680426) & NORRARA.Formatacao.FormatEx(NORRARA.Formatacao.Formata_CNPJ(CStr(rsEmpresa.Value(StringResources.GetCachedString(1276679439)))), New String("@"c, 40) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276679749)
                    texto &= StringResources.GetCachedString(1276838592) & NORRARA.Formatacao.FormatEx(CStr(rsEmpresa.Value(StringResources.GetCachedString(1276679450))), New String("@"c, 20) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276679749)
                    ' The extra field is appended only in the Else branch and only when it is
                    ' non-blank after Trim, so a value made only of spaces adds no line.
                    If Trim(CStr(rsEmpresa.Value(StringResources.GetCachedString(1276840650)))) <> String.Empty Then
                        texto &= StringResources.GetCachedString(1276840661) & rsEmpresa.Value(StringResources.GetCachedString(1276840650)) & StringResources.GetCachedString(1276679749)
                    End If
                End If

                ' Each row of this query adds one line. The first column goes through a late-bound
                ' call to a Microsoft.VisualBasic.Strings member whose name is taken from resource
                ' 1276840543, so which member runs is set by the resource.
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276840498), rs, String.Empty, True, String.Empty, False) > 0 Then
                    Do While Not rs.EOF
                        texto &= StringResources.GetCachedString(1276840571) & Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(Strings), StringResources.GetCachedString(1276840543), New Object() {rs.Value(StringResources.GetCachedString(1276644844))}, Nothing, Nothing, Nothing) & StringResources.GetCachedString(1276840875) & NORRARA.Formatacao.FormatEx(CStr(rs.Value(StringResources.GetCachedString(1276840886))), New String("@"c, 20) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276679749)
                        rs.MoveNext()
                    Loop
                End If
                ' Drops the reference so the next TBExecutaSql call receives Nothing for rs
                ' instead of the recordset just read.
                rs = Nothing

                texto &= StringResources.GetCachedString(1276838951)
                ' These five company fields use masks of 15, 15, 15, 80 and 80 '@' characters; the
                ' text branch reads the same five fields near its end with the same widths.
                texto &= StringResources.GetCachedString(1276838790) & NORRARA.Formatacao.FormatEx(CStr(rsEmpresa.Value(StringResources.GetCachedString(1276679521))), New String("@"c, 15) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276679749)
                texto &= StringResources.GetCachedString(1276838800) & NORRARA.Formatacao.FormatEx(CStr(rsEmpresa.Value(StringResources.GetCachedString(1276679533))), New String("@"c, 15) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276679749)
                texto &= StringResources.GetCachedString(1276838880) & NORRARA.Formatacao.FormatEx(CStr(rsEmpresa.Value(StringResources.GetCachedString(1276682164))), New String("@"c, 15) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276679749)
                texto &= StringResources.GetCachedString(1276838893) & NORRARA.Formatacao.FormatEx(CStr(rsEmpresa.Value(StringResources.GetCachedString(1276681375))), New String("@"c, 80) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276679749)
                texto &= StringResources.GetCachedString(1276838908) & NORRARA.Formatacao.FormatEx(CStr(rsEmpresa.Value(StringResources.GetCachedString(1276680702))), New String("@"c, 80) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276679749)

                ' The query text is the resource prefix followed by the code from
                ' EnderecoService.GetCodigoNumerico for entity Empresa, first argument 1, record
                ' type Principal. The billing query below uses the same prefix with Cobranca, so
                ' both blocks read the same seven columns.
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276647905) & EnderecoService.GetCodigoNumerico(1, EnderecoService.TipoEntidade.Empresa, EnderecoService.TipoRegistro.Principal), rs, String.Empty, True, String.Empty, False) > 0 Then
                    ' MontaEnderecoMemo is given the text terminator 1276644135. Its output then
                    ' has each 1276644135 replaced by the HTML terminator 1276679749, turning the
                    ' multi-line memo into HTML lines.
                    texto &= StringResources.GetCachedString(1276840834) & Replace(NORRARA.Enderecos.MontaEnderecoMemo(CStr(rs.Value(StringResources.GetCachedString(1276647885))), CStr(rs.Value(StringResources.GetCachedString(1276647699))), CStr(rs.Value(StringResources.GetCachedString(1276648922))), CStr(rs.Value(StringResources.GetCachedString(1276647899))), CStr(rs.Value(StringResources.GetCachedString(1276647716))), CStr(rs.Value(StringResources.GetCachedString(1276647743))), CStr(rs.Value(StringResources.GetCachedString(1276647729))), String.Empty, StringResources.GetCachedString(1276647805), True, StringResources.GetCachedString(1276644135)), StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276679749))
                End If
                rs = Nothing

                ' The billing block matches the principal block except for the record type and its
                ' heading, and it is skipped when this query returns no rows.
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276647905) & EnderecoService.GetCodigoNumerico(1, EnderecoService.TipoEntidade.Empresa, EnderecoService.TipoRegistro.Cobranca), rs, String.Empty, True, String.Empty, False) > 0 Then
                    texto &= StringResources.GetCachedString(1276840745) & Replace(NORRARA.Enderecos.MontaEnderecoMemo(CStr(rs.Value(StringResources.GetCachedString(1276647885))), CStr(rs.Value(StringResources.GetCachedString(1276647699))), CStr(rs.Value(StringResources.GetCachedString(1276648922))), CStr(rs.Value(StringResources.GetCachedString(1276647899))), CStr(rs.Value(StringResources.GetCachedString(1276647716))), CStr(rs.Value(StringResources.GetCachedString(1276647743))), CStr(rs.Value(StringResources.GetCachedString(1276647729))), String.Empty, StringResources.GetCachedString(1276647805), True, StringResources.GetCachedString(1276644135)), StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276679749))
                End If
                rs = Nothing

                ' The last HTML section prints the free-text field as stored, with no width mask
                ' or wrapping, followed by an extra terminator; the text branch wraps the same
                ' field at width 120.
                texto &= StringResources.GetCachedString(1276837999)
                texto &= rsEmpresa.Value(StringResources.GetCachedString(1276644303)) & StringResources.GetCachedString(1276679749)
                texto &= StringResources.GetCachedString(1276679749)

            Else

                margem = StringResources.GetCachedString(1276838302)
                ' In the plain-text branch texto is assigned rather than appended, starting the
                ' sheet with a 124-dash rule. Each line that begins a row is prefixed with margem
                ' and ends with the 1276644135 terminator.
                texto = margem & New String("-"c, 124) & StringResources.GetCachedString(1276644135)
                ' CentralizaTexto is given width 62 for the title, which sits between two 124-dash
                ' rules.
                texto &= margem & NORRARA.Formatacao.CentralizaTexto(String.Empty, StringResources.GetCachedString(1276841462), 62) & StringResources.GetCachedString(1276644135)
                texto &= margem & New String("-"c, 124) & StringResources.GetCachedString(1276644135)
                texto &= margem & StringResources.GetCachedString(1276838358) & NORRARA.Formatacao.FormatEx(CStr(rsEmpresa.Value(StringResources.GetCachedString(1276645214))), New String("@"c, 80) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276644135)
                texto &= margem & StringResources.GetCachedString(1276840797) & rsEmpresa.Value(StringResources.GetCachedString(1276840611)) & StringResources.GetCachedString(1276644135)
                texto &= margem & StringResources.GetCachedString(1276840122) & rsEmpresa.Value(StringResources.GetCachedString(1276840585)) & StringResources.GetCachedString(1276644135)

                If Val(rsEmpresa.Value(StringResources.GetCachedString(1276682126))) = 1 Then
                    texto &= margem & StringResources.GetCachedString(1276840083)
                    ' No terminator is added here, so the next append continues the same line: the
                    ' formatted document number (40-character mask) and the next field
                    ' (20-character mask) share one row.
                    texto &= margem & StringResources.GetCachedString(1276841628) & NORRARA.Formatacao.FormatEx(NORRARA.Formatacao.Formata_CPF(CStr(rsEmpresa.Value(StringResources.GetCachedString(1276679439)))), New String("@"c, 40) & StringResources.GetCachedString(1276641638), False, True, False, False)
                    texto &= StringResources.GetCachedString(1276840154) & NORRARA.Formatacao.FormatEx(CStr(rsEmpresa.Value(StringResources.GetCachedString(1276679450))), New String("@"c, 20) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276644135)
                Else
                    texto &= margem & StringResources.GetCachedString(1276841672)
                    texto &= margem & StringResources.GetCachedString(1276841526) & NORRARA.Formatacao.FormatEx(NORRARA.Formatacao.Formata_CNPJ(CStr(rsEmpresa.Value(StringResources.GetCachedString(1276679439)))), New String("@"c, 40) & StringResources.GetCachedString(1276641638), False, True, False, False)
                    texto &= StringResources.GetCachedString(1276841487) & NORRARA.Formatacao.FormatEx(CStr(rsEmpresa.Value(StringResources.GetCachedString(1276679450))), New String("@"c, 20) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276644135)
                    ' As in the HTML branch, this line is added only for a non-blank value, but
                    ' here it also gets the margin prefix.
                    If Trim(CStr(rsEmpresa.Value(StringResources.GetCachedString(1276840650)))) <> String.Empty Then
                        texto &= margem & StringResources.GetCachedString(1276840661) & rsEmpresa.Value(StringResources.GetCachedString(1276840650)) & StringResources.GetCachedString(1276644135)
                    End If
                End If

                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276840498), rs, String.Empty, True, String.Empty, False) > 0 Then
                    Do While Not rs.EOF
                        ' List rows are indented by margem plus 45 spaces, whereas the HTML branch
                        ' adds no indent to them.
                        texto &= margem & Space(45) & StringResources.GetCachedString(1276840571) & Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(Strings), StringResources.GetCachedString(1276840543), New Object() {rs.Value(StringResources.GetCachedString(1276644844))}, Nothing, Nothing, Nothing) & StringResources.GetCachedString(1276840875) & NORRARA.Formatacao.FormatEx(CStr(rs.Value(StringResources.GetCachedString(1276840886))), New String("@"c, 20) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276644135)
                        rs.MoveNext()
                    Loop
                End If
                rs = Nothing

                ' A rule closes the identification section before the address blocks.
                texto &= margem & New String("-"c, 124) & StringResources.GetCachedString(1276644135)

                ' Unlike the HTML branch, the text address is laid out field by field instead of
                ' through MontaEnderecoMemo. The first line holds three fields (masks of 40 and
                ' 10, then the third unformatted). The second holds four, the last two using
                ' resource masks 1276827962 and 1276680204. A rule follows.
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276647905) & EnderecoService.GetCodigoNumerico(1, EnderecoService.TipoEntidade.Empresa, EnderecoService.TipoRegistro.Principal), rs, String.Empty, True, String.Empty, False) > 0 Then
                    texto &= margem & StringResources.GetCachedString(1276841737) & NORRARA.Formatacao.FormatEx(CStr(rs.Value(StringResources.GetCachedString(1276647885))), New String("@"c, 40) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276678186)
                    texto &= StringResources.GetCachedString(1276841830) & NORRARA.Formatacao.FormatEx(CStr(rs.Value(StringResources.GetCachedString(1276647699))), New String("@"c, 10) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276841846)
                    texto &= StringResources.GetCachedString(1276841853) & rs.Value(StringResources.GetCachedString(1276648922)) & StringResources.GetCachedString(1276644135)
                    texto &= margem & StringResources.GetCachedString(1276841814) & NORRARA.Formatacao.FormatEx(CStr(rs.Value(StringResources.GetCachedString(1276647899))), New String("@"c, 15) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276841976)
                    texto &= StringResources.GetCachedString(1276841135) & NORRARA.Formatacao.FormatEx(CStr(rs.Value(StringResources.GetCachedString(1276647716))), New String("@"c, 20) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276644595)
                    texto &= StringResources.GetCachedString(1276841151) & NORRARA.Formatacao.FormatEx(CStr(rs.Value(StringResources.GetCachedString(1276647729))), StringResources.GetCachedString(1276827962), False, True, False, False) & StringResources.GetCachedString(1276841096)
                    texto &= StringResources.GetCachedString(1276841186) & NORRARA.Formatacao.FormatEx(CStr(rs.Value(StringResources.GetCachedString(1276647743))), StringResources.GetCachedString(1276680204), False, True, False, False) & StringResources.GetCachedString(1276644135)
                    texto &= margem & New String("-"c, 124) & StringResources.GetCachedString(1276644135)
                End If
                rs = Nothing

                ' The billing address uses the same layout with its own heading (1276839991); the
                ' block and its closing rule are omitted when this query returns no rows.
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276647905) & EnderecoService.GetCodigoNumerico(1, EnderecoService.TipoEntidade.Empresa, EnderecoService.TipoRegistro.Cobranca), rs, String.Empty, True, String.Empty, False) > 0 Then
                    texto &= margem & StringResources.GetCachedString(1276839991) & NORRARA.Formatacao.FormatEx(CStr(rs.Value(StringResources.GetCachedString(1276647885))), New String("@"c, 40) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276678186)
                    texto &= StringResources.GetCachedString(1276841830) & NORRARA.Formatacao.FormatEx(CStr(rs.Value(StringResources.GetCachedString(1276647699))), New String("@"c, 10) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276841846)
                    texto &= StringResources.GetCachedString(1276841853) & rs.Value(StringResources.GetCachedString(1276648922)) & StringResources.GetCachedString(1276644135)
                    texto &= margem & StringResources.GetCachedString(1276841814) & NORRARA.Formatacao.FormatEx(CStr(rs.Value(StringResources.GetCachedString(1276647899))), New String("@"c, 15) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276841976)
                    texto &= StringResources.GetCachedString(1276841135) & NORRARA.Formatacao.FormatEx(CStr(rs.Value(StringResources.GetCachedString(1276647716))), New String("@"c, 20) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276644595)
                    texto &= StringResources.GetCachedString(1276841151) & NORRARA.Formatacao.FormatEx(CStr(rs.Value(StringResources.GetCachedString(1276647729))), StringResources.GetCachedString(1276827962), False, True, False, False) & StringResources.GetCachedString(1276841096)
                    texto &= StringResources.GetCachedString(1276841186) & NORRARA.Formatacao.FormatEx(CStr(rs.Value(StringResources.GetCachedString(1276647743))), StringResources.GetCachedString(1276680204), False, True, False, False) & StringResources.GetCachedString(1276644135)
                    texto &= margem & New String("-"c, 124) & StringResources.GetCachedString(1276644135)
                End If
                rs = Nothing

                ' Three company fields share one line, each with a 15-character mask, and then the
                ' two 80-character fields get a line each.
                texto &= margem & StringResources.GetCachedString(1276841955) & NORRARA.Formatacao.FormatEx(CStr(rsEmpresa.Value(StringResources.GetCachedString(1276679521))), New String("@"c, 15) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276841976)
                texto &= StringResources.GetCachedString(1276838800) & NORRARA.Formatacao.FormatEx(CStr(rsEmpresa.Value(StringResources.GetCachedString(1276679533))), New String("@"c, 15) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276841934)
                texto &= StringResources.GetCachedString(1276838880) & NORRARA.Formatacao.FormatEx(CStr(rsEmpresa.Value(StringResources.GetCachedString(1276682164))), New String("@"c, 15) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276644135)
                texto &= margem & StringResources.GetCachedString(1276841947) & NORRARA.Formatacao.FormatEx(CStr(rsEmpresa.Value(StringResources.GetCachedString(1276681375))), New String("@"c, 80) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276644135)
                texto &= margem & StringResources.GetCachedString(1276841776) & NORRARA.Formatacao.FormatEx(CStr(rsEmpresa.Value(StringResources.GetCachedString(1276680702))), New String("@"c, 80) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276644135)
                texto &= margem & New String("-"c, 124) & StringResources.GetCachedString(1276644135)
                texto &= margem & StringResources.GetCachedString(1276841085)
                texto &= margem & New String("-"c, 124) & StringResources.GetCachedString(1276644135)
                ' QuebraTexto splits the free-text field at width 120 and is passed margem, so
                ' wrapped lines get the same margin as the rest; 120 is four less than the
                ' 124-dash rules around it.
                texto &= NORRARA.Formatacao.QuebraTexto(CStr(rsEmpresa.Value(StringResources.GetCachedString(1276644303))), 120, margem, False)
                texto &= margem & New String("-"c, 124) & StringResources.GetCachedString(1276644135)
                ' Applied once to the whole assembled text, after every section is in place, with
                ' resource 1276841046 and width 134. Anything appended after this call is not
                ' adjusted.
                texto = NORRARA.Formatacao.AjustaMargemDireita(texto, StringResources.GetCachedString(1276841046), 134)

                ' Compact mode prepends _printer.LinhaNormal and then _printer.Compactado, in that
                ' order. Because this happens after the margin adjustment, those control strings
                ' are not part of the adjusted text.
                If compactado Then
                    texto = _printer.LinhaNormal & _printer.Compactado & texto
                End If
            End If

            ' Both branches reach here with texto fully built; the company recordset reference is
            ' dropped only on this success path.
            rsEmpresa = Nothing
            Return texto

        Catch ex As Exception
            ' A failure in any query or formatting step, including one partway through the sheet,
            ' discards the partial text and yields an empty string.
            NORRARA.Geral.ExibeErros(ex, String.Empty)
            Return String.Empty
        End Try
    End Function

End Class
