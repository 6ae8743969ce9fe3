' Builds the print text for one record, found by a type string and a numeric code, either by
' assembling it here or by handing off to another printer class. In file mode, one database row
' supplies every field, and the items list and a second address lookup are fetched again for each
' copy. The position and total arguments decide whether a leading header or a trailing block is
' written, so callers can join several results into one job. Every failure ends in an empty
' string, after any exception has been shown through the shared error display.
Imports Microsoft.VisualBasic.CompilerServices

Partial Public NotInheritable Class ReportBuilder2

    ''' <summary>
    ''' The posicao and total arguments describe where this record sits in a larger batch. The
    ''' duasVias flag repeats the body for a second copy, and exibirVinculado enables the optional
    ''' extra line near the end of each copy.
    ''' </summary>
    Private Function BuildPrintText(ByVal tipo As String, ByVal codigo As Double, ByVal formatar As Boolean, ByVal modo As NORRARA.Visual.ModosImpressao, ByVal opcaoEndereco As Boolean, ByVal duasVias As Boolean, ByVal posicao As Short, ByVal total As Short, ByVal exibirVinculado As Boolean) As String
        Try
            Dim RST As NORRARA.Dados.Recordset = Nothing
            Dim RST2 As NORRARA.Dados.Recordset = Nothing
            Dim Rtn As String = String.Empty
            Dim i As Integer
            Dim Perguntas As String = String.Empty
            ' The header is only for the first block or a lone block. For example, posicao 1 with
            ' total 5 gives True, and posicao 3 with total 5 gives False. Because Or does not
            ' short-circuit, both comparisons are always evaluated.
            Dim pular_linha_inicio As Boolean = (posicao <= 1 Or total <= 1)
            ' The trailing block goes on the last blocks or a lone block. With total 5, posicao 4
            ' or 5 gives True, and posicao 3 gives False.
            Dim pular_linha_final As Boolean = (posicao >= (total - 1) Or total <= 1)
            Dim BD As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
            ' The query is built by concatenating cached fragments. The code is normalised through
            ' ValExStr, and every single quote in tipo is doubled, so an apostrophe stays inside
            ' the quoted literal instead of ending it.
            Dim sSQL As String = StringResources.GetCachedString(1276873927) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276858089), EnderecoService.TipoEntidade.Pessoa, EnderecoService.TipoRegistro.Tabela) & StringResources.GetCachedString(1276874031) & NORRARA.Numeros.ValExStr(CType(codigo, String), True) & StringResources.GetCachedString(1276873704) & Replace(tipo, "'", "''") & StringResources.GetCachedString(1276645316)
            Dim ErrParam As String = String.Empty
            ' A non-positive result from TBExecutaSql returns an empty string at once, and the
            ' text in ErrParam is not examined. Every later RST.Value read relies on this check
            ' having passed.
            If BD.TBExecutaSql(sSQL, RST, ErrParam, True, String.Empty, False) <= 0 Then
                Return String.Empty
            End If

            ' Only the Arquivo and Eclipse_COM modes produce text. Any other modo leaves Rtn
            ' empty, and the method returns String.Empty without raising an error.
            If modo = NORRARA.Visual.ModosImpressao.Arquivo Then
                If pular_linha_inicio Then
                    ' This is plain assignment rather than appending, so the header always starts
                    ' the returned text for a first or lone block.
                    Rtn = StringResources.GetCachedString(1276873686)
                    Rtn &= StringResources.GetCachedString(1276865113)
                    Rtn &= StringResources.GetCachedString(1276873477)
                    Rtn &= StringResources.GetCachedString(1276873542)
                    Rtn &= StringResources.GetCachedString(1276865524)
                    Rtn &= StringResources.GetCachedString(1276865338)
                    Rtn &= StringResources.GetCachedString(1276865406)
                    Rtn &= StringResources.GetCachedString(1276864667)
                End If
                ' Between blocks, the separator fragment is written for every two-copy block. For
                ' single-copy blocks it is written only on odd positions: posicao 3 adds it, and
                ' posicao 2 does not.
                If Not pular_linha_inicio Then
                    If duasVias = True Then
                        Rtn &= StringResources.GetCachedString(1276872929)
                    ElseIf posicao Mod 2 <> 0 Then
                        Rtn &= StringResources.GetCachedString(1276872929)
                    End If
                End If
                ' The loop runs twice when duasVias is set and once otherwise. Each pass rebuilds
                ' the whole body from the same RST row, so the copies are identical apart from the
                ' data fetched again inside the loop.
                For i_via As Short = 1 To If(duasVias, 2, 1)
                    Rtn &= StringResources.GetCachedString(1276872924)
                    ' Only opcaoEndereco varies between calls. All the other flags passed to the
                    ' shared address builder are fixed here.
                    Rtn &= ReportHelper.BuildAddressBlock(String.Empty, True, True, True, True, False, opcaoEndereco, False, String.Empty)
                    Rtn &= StringResources.GetCachedString(1276872706)
                    ' The type is trimmed and upper-cased before it goes into the heading
                    ' fragment, so " abc " is printed as "ABC".
                    Rtn &= StringResources.GetCachedString(1276872787) & Trim(UCase(tipo)) & StringResources.GetCachedString(1276873107)
                    Rtn &= StringResources.GetCachedString(1276873074)
                    Rtn &= StringResources.GetCachedString(1276876471)
                    Rtn &= StringResources.GetCachedString(1276876496)
                    Rtn &= StringResources.GetCachedString(1276876293)
                    Rtn &= StringResources.GetCachedString(1276876404)
                    Rtn &= StringResources.GetCachedString(1276876709)
                    Rtn &= StringResources.GetCachedString(1276876701)
                    Rtn &= StringResources.GetCachedString(1276845538)
                    ' ErrParam is cleared before each formatting call, so a message left by the
                    ' query or by a previous call cannot be taken as this call's error.
                    ErrParam = String.Empty
                    Rtn &= StringResources.GetCachedString(1276876757) & NORRARA.Formatacao.Formata_Numeros(RST.ValueDouble(StringResources.GetCachedString(1276651479), 9), 2, False, ErrParam) & StringResources.GetCachedString(1276679197)
                    ' The conversion method is resolved at run time by name through late binding
                    ' on NORRARA.Numeros. Its result is cast to String, and one cached substring
                    ' is replaced with another before it is written.
                    Rtn &= StringResources.GetCachedString(1276876757) & Replace(CStr(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {RST.Value(StringResources.GetCachedString(1276647699))}, Nothing, Nothing, Nothing)), StringResources.GetCachedString(1276641373), StringResources.GetCachedString(1276641573)) & StringResources.GetCachedString(1276679197)
                    ErrParam = String.Empty
                    Rtn &= StringResources.GetCachedString(1276876757) & NORRARA.Formatacao.Formata_Numeros(RST.ValueDouble(StringResources.GetCachedString(1276651479), 9), 2, False, ErrParam) & StringResources.GetCachedString(1276679197)
                    Rtn &= StringResources.GetCachedString(1276876757) & Replace(CStr(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {RST.Value(StringResources.GetCachedString(1276647699))}, Nothing, Nothing, Nothing)), StringResources.GetCachedString(1276641373), StringResources.GetCachedString(1276641573)) & StringResources.GetCachedString(1276679197)
                    ' Both date lines use the same late-bound formatter with the EF date format,
                    ' reading two different columns of the row.
                    Rtn &= StringResources.GetCachedString(1276876601) & NewLateBinding.LateGet(Nothing, GetType(NORRARA.Formatacao), StringResources.GetCachedString(1276830220), New Object() {RST.Value(StringResources.GetCachedString(1276822729)), NORRARA.Formatacao.FormatoDatas.EF}, Nothing, Nothing, Nothing) & StringResources.GetCachedString(1276679197)
                    Rtn &= StringResources.GetCachedString(1276876601) & NewLateBinding.LateGet(Nothing, GetType(NORRARA.Formatacao), StringResources.GetCachedString(1276830220), New Object() {RST.Value(StringResources.GetCachedString(1276867942)), NORRARA.Formatacao.FormatoDatas.EF}, Nothing, Nothing, Nothing) & StringResources.GetCachedString(1276679197)
                    Rtn &= StringResources.GetCachedString(1276876573)
                    Rtn &= StringResources.GetCachedString(1276876613)
                    Rtn &= StringResources.GetCachedString(1276875904)
                    Rtn &= StringResources.GetCachedString(1276875971)
                    Rtn &= StringResources.GetCachedString(1276875825)
                    Rtn &= StringResources.GetCachedString(1276875798)
                    Rtn &= StringResources.GetCachedString(1276876199)
                    Rtn &= StringResources.GetCachedString(1276876271)
                    ' The item list is reloaded on each copy by the same tipo and codigo. A
                    ' Nothing or empty list writes no item rows, and the closing fragments still
                    ' follow.
                    Dim imovel_transacao_empreendimento_sql As List(Of PaymentEntry) = AccountingRules.LoadItemsByCode(tipo, codigo)
                    If imovel_transacao_empreendimento_sql IsNot Nothing AndAlso imovel_transacao_empreendimento_sql.Count > 0 Then
                        Dim info As PaymentEntry
                        For i = 0 To imovel_transacao_empreendimento_sql.Count - 1
                            info = imovel_transacao_empreendimento_sql.Item(i)
                            ' Each entry writes two lines. The first holds its Id and Description,
                            ' and the second holds its Amount, converted to text and passed
                            ' through FormatEx with a cached pattern.
                            Rtn &= StringResources.GetCachedString(1276876130) & CStr(info.Id) & StringResources.GetCachedString(1276651139) & info.Description & StringResources.GetCachedString(1276679197)
                            Rtn &= StringResources.GetCachedString(1276876159) & NORRARA.Formatacao.FormatEx(CStr(info.Amount), StringResources.GetCachedString(1276676894), False, True, False, False) & StringResources.GetCachedString(1276681040)
                            info = Nothing
                        Next
                    End If
                    Rtn &= StringResources.GetCachedString(1276876116)
                    Rtn &= StringResources.GetCachedString(1276875432)
                    Rtn &= StringResources.GetCachedString(1276875457)
                    Rtn &= StringResources.GetCachedString(1276875485)
                    ' Val turns the column into a number, so a blank or non-numeric value prints
                    ' as 0 instead of failing.
                    Rtn &= StringResources.GetCachedString(1276875293) & RST.Value(StringResources.GetCachedString(1276869894)) & StringResources.GetCachedString(1276875342) & Val(RST.Value(StringResources.GetCachedString(1276685264))) & StringResources.GetCachedString(1276681040)
                    ' The complement part and its prefix are appended only when the trimmed column
                    ' is non-empty. Otherwise the address ends after MontaEndereco.
                    Rtn &= StringResources.GetCachedString(1276875686) & NORRARA.Enderecos.MontaEndereco(CType(RST.Value(StringResources.GetCachedString(1276647885)), String), CType(RST.Value(StringResources.GetCachedString(1276875656)), String), CType(RST.Value(StringResources.GetCachedString(1276648922)), String), StringResources.GetCachedString(1276647805)) & If(Trim(CType(RST.Value(StringResources.GetCachedString(1276647899)), String)) = String.Empty, String.Empty, StringResources.GetCachedString(1276875678) & RST.Value(StringResources.GetCachedString(1276647899))) & StringResources.GetCachedString(1276681040)
                    Rtn &= StringResources.GetCachedString(1276875756) & RST.Value(StringResources.GetCachedString(1276647716)) & StringResources.GetCachedString(1276875722) & RST.Value(StringResources.GetCachedString(1276647729)) & StringResources.GetCachedString(1276875743) & RST.Value(StringResources.GetCachedString(1276647743)) & StringResources.GetCachedString(1276681040)
                    Dim CadEnd As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
                    ' The second lookup is keyed by a numeric code that GetCodigoNumerico derives
                    ' from the same column printed above. A non-numeric value becomes 0 through
                    ' Val before CInt.
                    sSQL = StringResources.GetCachedString(1276875575) & CStr(EnderecoService.GetCodigoNumerico(CInt(Val(RST.Value(StringResources.GetCachedString(1276685264)))), EnderecoService.TipoEntidade.Pessoa, EnderecoService.TipoRegistro.Filtro))
                    ErrParam = String.Empty
                    ' When the second query returns a positive result, the address lines come from
                    ' RST2. Otherwise the Else branch rebuilds them from the main row, so the
                    ' address section is always written.
                    If CadEnd.TBExecutaSql(sSQL, RST2, ErrParam, True, String.Empty, False) > 0 Then
                        Rtn &= StringResources.GetCachedString(1276875634) & NORRARA.Enderecos.MontaEndereco(CType(RST2.Value(StringResources.GetCachedString(1276647885)), String), CType(RST2.Value(StringResources.GetCachedString(1276647699)), String), CType(RST2.Value(StringResources.GetCachedString(1276648922)), String), StringResources.GetCachedString(1276647805)) & If(Trim(CType(RST2.Value(StringResources.GetCachedString(1276647899)), String)) = String.Empty, String.Empty, StringResources.GetCachedString(1276875678) & RST2.Value(StringResources.GetCachedString(1276647899))) & StringResources.GetCachedString(1276681040)
                        ' After the first column, the session value is appended with its prefix
                        ' only when the late-bound Strings call on that column differs, once
                        ' trimmed, from the trimmed, lower-cased session value for the same key.
                        Rtn &= StringResources.GetCachedString(1276875612) & RST2.Value(StringResources.GetCachedString(1276647716)) & If(Trim(CStr(NewLateBinding.LateGet(Nothing, GetType(Strings), StringResources.GetCachedString(1276853883), New Object() {RST2.Value(StringResources.GetCachedString(1276647716))}, Nothing, Nothing, Nothing))) <> Trim(LCase(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276647716)))), StringResources.GetCachedString(1276874942) & AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276647716)), String.Empty) & StringResources.GetCachedString(1276875722) & RST2.Value(StringResources.GetCachedString(1276647729)) & StringResources.GetCachedString(1276875743) & RST2.Value(StringResources.GetCachedString(1276647743)) & StringResources.GetCachedString(1276681040)
                    Else
                        Rtn &= StringResources.GetCachedString(1276875634) & NORRARA.Enderecos.MontaEndereco(CType(RST.Value(StringResources.GetCachedString(1276647885)), String), CType(RST.Value(StringResources.GetCachedString(1276875656)), String), CType(RST.Value(StringResources.GetCachedString(1276648922)), String), StringResources.GetCachedString(1276647805)) & If(Trim(CType(RST.Value(StringResources.GetCachedString(1276647899)), String)) = String.Empty, String.Empty, StringResources.GetCachedString(1276875678) & RST.Value(StringResources.GetCachedString(1276647899))) & StringResources.GetCachedString(1276681040)
                        Rtn &= StringResources.GetCachedString(1276875612) & RST.Value(StringResources.GetCachedString(1276647716)) & If(Trim(CStr(NewLateBinding.LateGet(Nothing, GetType(Strings), StringResources.GetCachedString(1276853883), New Object() {RST.Value(StringResources.GetCachedString(1276647716))}, Nothing, Nothing, Nothing))) <> Trim(LCase(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276647716)))), StringResources.GetCachedString(1276874942) & AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276647716)), String.Empty) & StringResources.GetCachedString(1276875722) & RST.Value(StringResources.GetCachedString(1276647729)) & StringResources.GetCachedString(1276875743) & RST.Value(StringResources.GetCachedString(1276647743)) & StringResources.GetCachedString(1276681040)
                    End If

                    ' A numeric value of exactly 1 selects CPF formatting and its labels. Any
                    ' other value, including 0 from a blank or non-numeric column, takes the CNPJ
                    ' branch.
                    If Val(RST.Value(StringResources.GetCachedString(1276682126))) = 1 Then
                        Rtn &= StringResources.GetCachedString(1276874885) & NORRARA.Formatacao.Formata_CPF(CType(RST.Value(StringResources.GetCachedString(1276679439)), String)) & StringResources.GetCachedString(1276874986) & RST.Value(StringResources.GetCachedString(1276679450)) & StringResources.GetCachedString(1276681040)
                    Else
                        Rtn &= StringResources.GetCachedString(1276874958) & NORRARA.Formatacao.Formata_CNPJ(CType(RST.Value(StringResources.GetCachedString(1276679439)), String)) & StringResources.GetCachedString(1276874796) & RST.Value(StringResources.GetCachedString(1276679450)) & StringResources.GetCachedString(1276681040)
                    End If
                    Rtn &= StringResources.GetCachedString(1276681624)
                    Rtn &= StringResources.GetCachedString(1276681040)
                    Rtn &= StringResources.GetCachedString(1276874779)
                    ' The amount column is converted through the same late-bound numeric method
                    ' and then written out in words by Numero_Extenso.
                    Rtn &= StringResources.GetCachedString(1276875192) & NORRARA.Numeros.Numero_Extenso(CStr(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {RST.Value(StringResources.GetCachedString(1276651479))}, Nothing, Nothing, Nothing)), 3, 0, True, String.Empty) & StringResources.GetCachedString(1276681040)
                    Rtn &= StringResources.GetCachedString(1276681624)
                    Rtn &= StringResources.GetCachedString(1276845554)
                    ' Perguntas is rebuilt on every pass from the current session field value,
                    ' wrapped in two cached fragments, and then written inside its own line.
                    Perguntas = StringResources.GetCachedString(1276875147) & AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276645214)) & StringResources.GetCachedString(1276875053)
                    Rtn &= StringResources.GetCachedString(1276875114)
                    Rtn &= StringResources.GetCachedString(1276875102) & Perguntas & StringResources.GetCachedString(1276681040)
                    Rtn &= StringResources.GetCachedString(1276878522)
                    Rtn &= StringResources.GetCachedString(1276681624)

                    If exibirVinculado Then
                        ' This block is shown only when it is enabled and the linked numeric
                        ' column is positive. Its description is read with TBLerCampoTabela, using
                        ' a filter built from that same number.
                        If Val(RST.Value(StringResources.GetCachedString(1276682506))) > 0 Then
                            ' The late-bound comparison with 0 decides whether the linked value,
                            ' formatted to two decimals, is added. A zero or negative value leaves
                            ' only the number and the description.
                            Rtn &= StringResources.GetCachedString(1276878404) & CStr(Val(RST.Value(StringResources.GetCachedString(1276682506)))) & StringResources.GetCachedString(1276641789) & AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276682506), StringResources.GetCachedString(1276644309) & CStr(Val(RST.Value(StringResources.GetCachedString(1276682506)))), False) & If(
                                NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {RST.Value(StringResources.GetCachedString(1276878762))}, Nothing, Nothing, Nothing) > 0,
                                StringResources.GetCachedString(1276878783) & ReportHelper.FormatTwoDecimals(CStr(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {RST.Value(StringResources.GetCachedString(1276878762))}, Nothing, Nothing, Nothing)), String.Empty),
                                String.Empty
                            )
                        End If
                    End If

                    ' Each copy is closed with this fragment, so a two-copy block contains it
                    ' twice.
                    Rtn &= StringResources.GetCachedString(1276679588)
                Next

                ' The trailing fragment is written once, after all copies, and only for the final
                ' blocks or a lone block.
                If pular_linha_final = True Then
                    Rtn &= StringResources.GetCachedString(1276830352)
                End If
            ElseIf modo = NORRARA.Visual.ModosImpressao.Eclipse_COM Then
                Dim Rtn_COM As New ReceiptPrinter
                ' In this mode, the text comes from ReceiptPrinter.BuildDetailedReceipt with the
                ' same tipo, codigo and formatar. None of the position, copy or address arguments
                ' are used.
                Rtn = Rtn_COM.BuildDetailedReceipt(tipo, codigo, formatar)

                ' The printer control prefixes from _printer are added only when formatting is
                ' requested and some text came back, so an empty result stays empty.
                If Rtn <> String.Empty And formatar = True Then
                    Rtn = _printer.LinhaNormal & _printer.Compactado & Rtn
                End If
            End If

            ' Both recordset references are released before returning. RST2 is still Nothing here
            ' when file mode was not used.
            RST = Nothing
            RST2 = Nothing

            Return Rtn
        Catch err As Exception
            ' The exception is shown to the user, and an empty string is returned. Callers
            ' therefore see the same result for an error as for a missing record.
            NORRARA.Geral.ExibeErros(err, String.Empty)
            Return String.Empty
        End Try

    End Function

End Class
