Partial Public NotInheritable Class ReportBuilder3

    Public Function BuildListingHtml(chave As String, numero As Integer) As String

        Dim html As String
        Dim rst As NORRARA.Dados.Recordset = Nothing
        Dim banco_dados As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()

        Dim sql As String = StringResources.GetCachedString(1276330627) & numero & StringResources.GetCachedString(1276329645) & Replace(chave, "'", "''") & StringResources.GetCachedString(1276645316)

        Dim i As Integer
        Dim rstItens As NORRARA.Dados.Recordset
        Dim obsTexto As String
        Dim resultado As String
        Dim obsEndereco As String
        Dim numeroBase As Integer
        Dim totalLinhas As Integer

        Dim erro As String = String.Empty
        If banco_dados.TBExecutaSql(sql, rst, erro, True, String.Empty, False) <= 0 Then
            resultado = String.Empty
        Else
            html = ReportHelper.BuildAddressBlock(StringResources.GetCachedString(1276330995) & numero & StringResources.GetCachedString(1276330963) & NORRARA.Formatacao.ImpEsp(CStr(rst.Value(StringResources.GetCachedString(1276822729))), 10, NORRARA.Formatacao.IEsp.Direita, 2), True, False, True, True, False, True, False, String.Empty)
            html &= StringResources.GetCachedString(1276330790)
            html &= StringResources.GetCachedString(1276330852)
            html &= StringResources.GetCachedString(1276330843)
            html &= StringResources.GetCachedString(1276330116)
            html &= StringResources.GetCachedString(1276329991) & Val(rst.Value(StringResources.GetCachedString(1276685264))) & StringResources.GetCachedString(1276645201) & rst.Value(StringResources.GetCachedString(1276853852)) & StringResources.GetCachedString(1276679749)

            If AppSession.Session.FeatureFlags.GetFlagValue() = StringResources.GetCachedString(1276652714) AndAlso (Val(rst.Value(StringResources.GetCachedString(1276682126))) = 1 And Trim(CStr(rst.Value(StringResources.GetCachedString(1276837348)))) <> String.Empty) Then
                html = html & StringResources.GetCachedString(1276330004) & Trim(CStr(rst.Value(StringResources.GetCachedString(1276837348)))) & StringResources.GetCachedString(1276679749)
            End If

            html &= StringResources.GetCachedString(1276330088) & rst.Value(StringResources.GetCachedString(1276679521)) & If(rst.Value(StringResources.GetCachedString(1276679533)) = String.Empty, String.Empty, StringResources.GetCachedString(1276651139) & rst.Value(StringResources.GetCachedString(1276679533)))
            html &= If(rst.ValueStr(StringResources.GetCachedString(1276682164)) = String.Empty, String.Empty, StringResources.GetCachedString(1276330106) & rst.ValueStr(StringResources.GetCachedString(1276682164))) & StringResources.GetCachedString(1276330053) & rst.Value(StringResources.GetCachedString(1276681375)) & StringResources.GetCachedString(1276679749)

            obsEndereco = AppSession.Session.FieldValues.GetEnderecoService().LoadEndereco(EnderecoService.TipoEntidade.Cliente, CInt(Val(rst.Value(StringResources.GetCachedString(1276685264)))), EnderecoService.TipoRegistro.Entrega).Obs

            html &= StringResources.GetCachedString(1277068551) & rst.Value(StringResources.GetCachedString(1277120619)) & If(Trim(obsEndereco) = String.Empty, String.Empty, StringResources.GetCachedString(1276641359) & obsEndereco & StringResources.GetCachedString(1276644587)) & StringResources.GetCachedString(1276679749) & StringResources.GetCachedString(1276330075) & rst.Value(StringResources.GetCachedString(1276647899)) & StringResources.GetCachedString(1276679749) & StringResources.GetCachedString(1276330410) & rst.Value(StringResources.GetCachedString(1276647716)) & StringResources.GetCachedString(1276330421) & NORRARA.Formatacao.Formata_CEP(CStr(rst.Value(StringResources.GetCachedString(1276647729))), False) & StringResources.GetCachedString(1276330372) & rst.Value(StringResources.GetCachedString(1276647743)) & StringResources.GetCachedString(1276679749)

            html &= If(Val(rst.Value(StringResources.GetCachedString(1276682126))) = 1, StringResources.GetCachedString(1276681681) & NORRARA.Formatacao.Formata_CPF(CStr(rst.Value(StringResources.GetCachedString(1276679439)))) & StringResources.GetCachedString(1276330487) & rst.Value(StringResources.GetCachedString(1276679450)) & If(rst.ValueDate(StringResources.GetCachedString(1276839281)) > #1/1/1753#, StringResources.GetCachedString(1276330433) & NORRARA.Formatacao.Formata_Data(rst.ValueDate(StringResources.GetCachedString(1276839281)), NORRARA.Formatacao.FormatoDatas.DDMMAAAA), String.Empty), StringResources.GetCachedString(1276681517) & NORRARA.Formatacao.Formata_CNPJ(CStr(rst.Value(StringResources.GetCachedString(1276679439)))) & StringResources.GetCachedString(1276330394) & rst.Value(StringResources.GetCachedString(1276679450))) & StringResources.GetCachedString(1276679749)

            html &= StringResources.GetCachedString(1276330459) & NORRARA.Formatacao.Formata_CEP(CStr(rst.Value(StringResources.GetCachedString(1276647729))), False) & StringResources.GetCachedString(1276641789) & rst.Value(StringResources.GetCachedString(1276647716)) & StringResources.GetCachedString(1276641789) & Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(Strings), StringResources.GetCachedString(1276840543), New Object() {rst.Value(StringResources.GetCachedString(1276647743))}, Nothing, Nothing, Nothing)

            If AppSession.Session.FeatureFlags.GetFlagValue() = StringResources.GetCachedString(1276652714) Then
                html &= StringResources.GetCachedString(1276330294)
            End If
            html &= StringResources.GetCachedString(1276845554)

            numeroBase = CInt(Val(rst.Value(StringResources.GetCachedString(1276867844))))
            totalLinhas = 36

            html &= StringResources.GetCachedString(1276330347)
            html &= StringResources.GetCachedString(1276333818)
            html &= StringResources.GetCachedString(1276680178)

            For i = 1 To CInt(If(Val(rst.Value(StringResources.GetCachedString(1277124328))) <= 2, Val(rst.Value(StringResources.GetCachedString(1277124328))), 2))
                html &= StringResources.GetCachedString(1276333599)
            Next
            html &= StringResources.GetCachedString(1276845538)

            rstItens = Nothing
            Dim banco_itens As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
            Dim sqlItens As String = StringResources.GetCachedString(1277134500) & Replace(chave, "'", "''") & StringResources.GetCachedString(1277079195) & numero
            erro = String.Empty
            banco_itens.TBExecutaSql(sqlItens, rstItens, erro, True, String.Empty, False)

            For i = 1 To totalLinhas
                If i <= Val(rst.Value(StringResources.GetCachedString(1277124328))) Then
                    If i > 12 Then
                        html &= StringResources.GetCachedString(1276334037) & Trim(NORRARA.Formatacao.ImpEsp(NORRARA.Formatacao.FormatEx(CStr(numeroBase), StringResources.GetCachedString(1277054351), False, True, False, False) & StringResources.GetCachedString(1276641573) & NORRARA.Formatacao.FormatEx(CStr(If(Val(rstItens.Value(StringResources.GetCachedString(1276729062) & i)) = 0, 0, i)), StringResources.GetCachedString(1276676991), False, True, False, False), 10, NORRARA.Formatacao.IEsp.Esquerda, 2)) & StringResources.GetCachedString(1276333844) & NORRARA.Formatacao.ImpEsp(CStr(rstItens.Value(StringResources.GetCachedString(1276728960) & i)), 10, NORRARA.Formatacao.IEsp.Direita, 2) & StringResources.GetCachedString(1276685624) & NORRARA.Formatacao.FormatEx(CStr(rstItens.Value(StringResources.GetCachedString(1276729062) & i)), StringResources.GetCachedString(1276324517), False, True, False, False) & StringResources.GetCachedString(1276679197)
                    Else
                        html &= StringResources.GetCachedString(1276334037) & Trim(NORRARA.Formatacao.ImpEsp(NORRARA.Formatacao.FormatEx(CStr(numeroBase), StringResources.GetCachedString(1277054351), False, True, False, False) & StringResources.GetCachedString(1276641573) & NORRARA.Formatacao.FormatEx(CStr(If(Val(rst.Value(StringResources.GetCachedString(1276729062) & i)) = 0, 0, i)), StringResources.GetCachedString(1276676991), False, True, False, False), 10, NORRARA.Formatacao.IEsp.Esquerda, 2)) & StringResources.GetCachedString(1276333844) & NORRARA.Formatacao.ImpEsp(CStr(rst.Value(StringResources.GetCachedString(1276728960) & i)), 10, NORRARA.Formatacao.IEsp.Direita, 2) & StringResources.GetCachedString(1276685624) & NORRARA.Formatacao.FormatEx(CStr(rst.Value(StringResources.GetCachedString(1276729062) & i)), StringResources.GetCachedString(1276324517), False, True, False, False) & StringResources.GetCachedString(1276679197)
                    End If
                    html &= StringResources.GetCachedString(1276333924)
                    If i Mod 2 = 0 Then
                        html &= StringResources.GetCachedString(1276845538)
                    End If
                End If
            Next

            rstItens = Nothing
            html &= StringResources.GetCachedString(1276845554)

            If AppSession.Session.FeatureFlags.GetFlagValue() = StringResources.GetCachedString(1276652714) AndAlso Trim(CStr(rst.Value(StringResources.GetCachedString(1276644303)))) <> String.Empty Then
                html &= StringResources.GetCachedString(1276333227)
                obsTexto = Replace(CStr(rst.Value(StringResources.GetCachedString(1276644303))), StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276679749))
                html &= obsTexto
            End If

            If Trim(CStr(rst.Value(StringResources.GetCachedString(1276169283)))) <> String.Empty Then
                html &= StringResources.GetCachedString(1276333106)
                obsTexto = Replace(CStr(rst.Value(StringResources.GetCachedString(1276169283))), StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276679749))
                html &= obsTexto
            End If

            resultado = NORRARA.XHtml.GeraHtmlPaginadoDoc(StringResources.GetCachedString(1276333501), html, 8, 0, String.Empty, String.Empty, String.Empty, StringResources.GetCachedString(1276679601), StringResources.GetCachedString(1276679558), False, False, False, False, String.Empty)

            rst = Nothing
        End If

        Return resultado

    End Function

    Public Function BuildRecordHtml(chave As String, numero As Integer, detalhado As Boolean) As String

        Dim resultado As String
        Dim rst As NORRARA.Dados.Recordset = Nothing
        Dim banco_dados As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()

        Dim sql As String = StringResources.GetCachedString(1276333467) & numero & StringResources.GetCachedString(1276329645) & Replace(chave, "'", "''") & StringResources.GetCachedString(1276645316)

        Dim html As String

        Dim erro As String = String.Empty
        If banco_dados.TBExecutaSql(sql, rst, erro, True, String.Empty, False) <= 0 Then
            resultado = String.Empty
        Else
            html = ReportHelper.BuildAddressBlock(StringResources.GetCachedString(1276332784), True, False, True, True, False, True, False, String.Empty)
            html &= StringResources.GetCachedString(1276330790)
            html &= StringResources.GetCachedString(1276330852)
            html &= StringResources.GetCachedString(1276332764) & Val(rst.Value(StringResources.GetCachedString(1276685597))) & StringResources.GetCachedString(1276645201) & rst.Value(StringResources.GetCachedString(1277120961)) & StringResources.GetCachedString(1276679749)

            html &= If(Val(rst.Value(StringResources.GetCachedString(1277120924))) = 1, StringResources.GetCachedString(1276681681) & NORRARA.Formatacao.Formata_CPF(CStr(rst.Value(StringResources.GetCachedString(1277120782)))) & StringResources.GetCachedString(1276330487) & rst.Value(StringResources.GetCachedString(1277124264)), StringResources.GetCachedString(1276681517) & NORRARA.Formatacao.Formata_CNPJ(CStr(rst.Value(StringResources.GetCachedString(1277120782)))) & StringResources.GetCachedString(1276330394) & rst.Value(StringResources.GetCachedString(1277124264))) & StringResources.GetCachedString(1276679749) & StringResources.GetCachedString(1276681707) & rst.Value(StringResources.GetCachedString(1277121011)) & StringResources.GetCachedString(1276679749)

            html &= StringResources.GetCachedString(1277068551) & rst.Value(StringResources.GetCachedString(1277120796)) & StringResources.GetCachedString(1276679749) & StringResources.GetCachedString(1276332596) & rst.Value(StringResources.GetCachedString(1277120886)) & StringResources.GetCachedString(1276330372) & rst.Value(StringResources.GetCachedString(1277120842)) & StringResources.GetCachedString(1276679749) & StringResources.GetCachedString(1276332550) & AccountingRules.BuildCodeLabel(CInt(Val(rst.Value(StringResources.GetCachedString(1277120983)))), False) & StringResources.GetCachedString(1276679749) & StringResources.GetCachedString(1276332568) & rst.Value(StringResources.GetCachedString(1277120814)) & StringResources.GetCachedString(1276332652) & rst.Value(StringResources.GetCachedString(1277131095)) & StringResources.GetCachedString(1276679749)

            html &= StringResources.GetCachedString(1276679749)
            html &= StringResources.GetCachedString(1276332608)

            html &= StringResources.GetCachedString(1276333034) & rst.Value(StringResources.GetCachedString(1277124286)) & StringResources.GetCachedString(1276641789) & rst.Value(StringResources.GetCachedString(1277124129)) & StringResources.GetCachedString(1276332808) & rst.Value(StringResources.GetCachedString(1277124291)) & StringResources.GetCachedString(1276332214) & rst.Value(StringResources.GetCachedString(1277124307)) & StringResources.GetCachedString(1276332066) & rst.Value(StringResources.GetCachedString(1277124233)) & StringResources.GetCachedString(1276332096) & rst.Value(StringResources.GetCachedString(1277124248)) & StringResources.GetCachedString(1276679197)

            html &= StringResources.GetCachedString(1276678343)
            html &= StringResources.GetCachedString(1276845554)
            html &= StringResources.GetCachedString(1276332524)
            html &= StringResources.GetCachedString(1276332325) & numero & StringResources.GetCachedString(1276330963) & NORRARA.Formatacao.ImpEsp(CStr(rst.Value(StringResources.GetCachedString(1276822729))), 10, NORRARA.Formatacao.IEsp.Direita, 2) & StringResources.GetCachedString(1276332369)
            html &= StringResources.GetCachedString(1276335746) & Now & StringResources.GetCachedString(1276335651)

            If detalhado Then
                html &= StringResources.GetCachedString(1276335674)
                html &= StringResources.GetCachedString(1276335722)
                html &= StringResources.GetCachedString(1276335674)
                html &= StringResources.GetCachedString(1276329991) & Val(rst.Value(StringResources.GetCachedString(1276685264))) & StringResources.GetCachedString(1276645201) & rst.Value(StringResources.GetCachedString(1276853852)) & StringResources.GetCachedString(1276679749)
                html &= StringResources.GetCachedString(1276330088) & rst.Value(StringResources.GetCachedString(1276679521)) & If(rst.Value(StringResources.GetCachedString(1276679533)) = String.Empty, String.Empty, StringResources.GetCachedString(1276651139) & rst.Value(StringResources.GetCachedString(1276679533)))
                html &= If(rst.ValueStr(StringResources.GetCachedString(1276682164)) = String.Empty, String.Empty, StringResources.GetCachedString(1276330106) & rst.ValueStr(StringResources.GetCachedString(1276682164))) & StringResources.GetCachedString(1276330053) & rst.Value(StringResources.GetCachedString(1276681375)) & StringResources.GetCachedString(1276679749)
                html &= StringResources.GetCachedString(1277068551) & rst.Value(StringResources.GetCachedString(1277120619)) & StringResources.GetCachedString(1276679749) & StringResources.GetCachedString(1276330075) & rst.Value(StringResources.GetCachedString(1276647899)) & StringResources.GetCachedString(1276679749) & StringResources.GetCachedString(1276330410) & rst.Value(StringResources.GetCachedString(1276647716)) & StringResources.GetCachedString(1276330421) & NORRARA.Formatacao.Formata_CEP(CStr(rst.Value(StringResources.GetCachedString(1276647729))), False) & StringResources.GetCachedString(1276330372) & rst.Value(StringResources.GetCachedString(1276647743)) & StringResources.GetCachedString(1276679749)
                html &= If(Val(rst.Value(StringResources.GetCachedString(1276682126))) = 1, StringResources.GetCachedString(1276681681) & NORRARA.Formatacao.Formata_CPF(CStr(rst.Value(StringResources.GetCachedString(1276679439)))) & StringResources.GetCachedString(1276330487) & rst.Value(StringResources.GetCachedString(1276679450)), StringResources.GetCachedString(1276681517) & NORRARA.Formatacao.Formata_CNPJ(CStr(rst.Value(StringResources.GetCachedString(1276679439)))) & StringResources.GetCachedString(1276330394) & rst.Value(StringResources.GetCachedString(1276679450))) & StringResources.GetCachedString(1276679749)
            End If

            html &= StringResources.GetCachedString(1276335708)
            html &= StringResources.GetCachedString(1276845554)

            resultado = NORRARA.XHtml.GeraHtmlPaginadoDoc(StringResources.GetCachedString(1276336093), html, 8, 0, String.Empty, String.Empty, String.Empty, StringResources.GetCachedString(1276679601), StringResources.GetCachedString(1276679558), False, False, False, False, String.Empty)

            rst = Nothing
        End If

        Return resultado

    End Function

End Class
