Partial Public NotInheritable Class SearchForm4
    Inherits Form

    Private Sub ShowActionsMenu(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim pmnGoogle, popAcoes As NORRARA.Visual.PopUpMenu
        Dim companyInfo As FiscalTextWriter.CompanyInfo
        Dim pmnMarcas As NORRARA.Visual.PopUpMenu
        Dim tempBool As Boolean = False
        Dim tempChar As String
        Dim exibirDeb As Boolean = False
        Dim tipoNota As Boolean = False
        Dim tempOrdem As Integer
        Dim respMenu As String
        Dim pmnClienteMarca As NORRARA.Visual.PopUpMenu
        Dim nomeMarca As String
        Dim seletor As Integer
        Dim devolucao As String
        Dim creditoAux As String
        Dim modoOferta, modoEstoque As Boolean
        Dim opcaoEscolhida As String

        tempBool = False
        popAcoes = New NORRARA.Visual.PopUpMenu
        tempChar = StringResources.GetCachedString(1277135306)

        Select Case CType(FormMode, OutputKind)
            Case OutputKind.colecao
                tempChar = StringResources.GetCachedString(1277135313)
            Case OutputKind.estoque_oferta
                tempChar = StringResources.GetCachedString(1276985379)
        End Select

        popAcoes.Title = StringResources.GetCachedString(1277140514)

        If Val(SearchTextBox.Text) = 0 OrElse AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276698553), StringResources.GetCachedString(1276644309) & Val(SearchTextBox.Text), True, StringResources.GetCachedString(1276682617)) Then
            popAcoes.AddMenu(StringResources.GetCachedString(1277140537), StringResources.GetCachedString(1277140497))
        End If

        If VisualCheckBox2.Checked Then
            popAcoes.AddMenu(StringResources.GetCachedString(1277140584), StringResources.GetCachedString(1277140549))
        End If


        If popAcoes.MenuCount > 0 Then
            popAcoes.AddMenu(StringResources.GetCachedString(1276641573), StringResources.GetCachedString(1277140896))
        End If


        tipoNota = Not (DocumentTypeTextBox.Text.StartsWith(StringResources.GetCachedString(1277134828), System.StringComparison.InvariantCultureIgnoreCase) OrElse
                        DocumentTypeTextBox.Text.StartsWith(StringResources.GetCachedString(1277112020), System.StringComparison.InvariantCultureIgnoreCase) OrElse
                        DocumentTypeTextBox.Text.StartsWith(StringResources.GetCachedString(1277111844), System.StringComparison.InvariantCultureIgnoreCase))

        exibirDeb = AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276870961) & Replace(SearchKeyTextBox.Text, "'", "''") & StringResources.GetCachedString(1276870915) & Val(ValueTextBox.Text), True, StringResources.GetCachedString(1276682617))


        If tipoNota Then
            If exibirDeb Then
                tempBool = False
                If NORRARA.Numeros.ValEx(DescriptionBox.Text) > 0.0R Or _totals.mfb > 0.0R Then
                    respMenu = String.Empty
                    If _totals.mfb > 0.0R Then
                        If Math.Round(_totals.mfb, 3) - Math.Round(NORRARA.Numeros.ValEx(DescriptionBox.Text), 3) = 0.0R Then
                            respMenu = StringResources.GetCachedString(1277140920)
                        Else
                            If Math.Round(_totals.mfb, 3) - Math.Round(NORRARA.Numeros.ValEx(DescriptionBox.Text), 3) > 0.0R Then
                                respMenu = StringResources.GetCachedString(1277140872) & ReportHelper.FormatTwoDecimalsMasked(CStr(_totals.mfd), String.Empty) & StringResources.GetCachedString(1277140990) & ReportHelper.FormatTwoDecimals(CStr(_totals.mfb), String.Empty) & StringResources.GetCachedString(1276644587)
                            Else
                                respMenu = StringResources.GetCachedString(1277140933) & ReportHelper.FormatTwoDecimalsMasked(CStr(_totals.mfd), String.Empty) & StringResources.GetCachedString(1277140990) & ReportHelper.FormatTwoDecimals(CStr(_totals.mfb), String.Empty) & StringResources.GetCachedString(1276644587)
                            End If
                        End If
                    End If
                    popAcoes.AddMenu(StringResources.GetCachedString(1277140949) & ReportHelper.FormatTwoDecimalsMasked(CStr(NORRARA.Numeros.ValEx(CompactSearchBox.Text)), String.Empty) & StringResources.GetCachedString(1277140768) & ReportHelper.FormatTwoDecimals(CStr(NORRARA.Numeros.ValEx(DescriptionBox.Text)), String.Empty) & respMenu,
                                     StringResources.GetCachedString(1277140791), False, False, False)
                    tempBool = True
                End If

                If NORRARA.Numeros.ValEx(CodeFilterBox.Text) > 0.0R Or _totals.mfg > 0.0R Then
                    respMenu = String.Empty
                    If _totals.mfg > 0.0R Then
                        If Math.Round(_totals.mfg, 3) - Math.Round(NORRARA.Numeros.ValEx(CodeFilterBox.Text), 3) = 0.0R Then
                            respMenu = StringResources.GetCachedString(1277140920)
                        Else
                            If Math.Round(_totals.mfg, 3) - Math.Round(NORRARA.Numeros.ValEx(CodeFilterBox.Text), 3) > 0.0R Then
                                respMenu = StringResources.GetCachedString(1277140872) & ReportHelper.FormatTwoDecimalsMasked(CStr(_totals.mfi), String.Empty) & StringResources.GetCachedString(1277140990) & ReportHelper.FormatTwoDecimals(CStr(_totals.mfg), String.Empty) & StringResources.GetCachedString(1276644587)
                            Else
                                respMenu = StringResources.GetCachedString(1277140933) & ReportHelper.FormatTwoDecimalsMasked(CStr(_totals.mfi), String.Empty) & StringResources.GetCachedString(1277140990) & ReportHelper.FormatTwoDecimals(CStr(_totals.mfg), String.Empty) & StringResources.GetCachedString(1276644587)
                            End If
                        End If
                    End If
                    popAcoes.AddMenu(StringResources.GetCachedString(1277140737) & ReportHelper.FormatTwoDecimalsMasked(CStr(NORRARA.Numeros.ValEx(CompactCodeBox.Text)), String.Empty) & StringResources.GetCachedString(1277140768) & ReportHelper.FormatTwoDecimals(CStr(NORRARA.Numeros.ValEx(CodeFilterBox.Text)), String.Empty) & respMenu,
                                     StringResources.GetCachedString(1277140755), False, False, False)
                    tempBool = True
                End If

                If _totals.mfj > 0.0R Or _totals.mfl > 0.0R Then
                    respMenu = String.Empty
                    If _totals.mfl > 0.0R Then
                        If Math.Round(_totals.mfl, 3) - Math.Round(_totals.mfj, 3) <= 0.0R Then
                            respMenu = StringResources.GetCachedString(1277140920)
                        Else
                            If Math.Round(_totals.mfl, 3) - Math.Round(_totals.mfj, 3) > 0.0R Then
                                respMenu = StringResources.GetCachedString(1277140872) & ReportHelper.FormatTwoDecimalsMasked(CStr(_totals.mfm), String.Empty) & StringResources.GetCachedString(1277140990) & ReportHelper.FormatTwoDecimals(CStr(_totals.mfl), String.Empty) & StringResources.GetCachedString(1276644587)
                            Else
                                respMenu = StringResources.GetCachedString(1277140933) & ReportHelper.FormatTwoDecimalsMasked(CStr(_totals.mfm), String.Empty) & StringResources.GetCachedString(1277140990) & ReportHelper.FormatTwoDecimals(CStr(_totals.mfl), String.Empty) & StringResources.GetCachedString(1276644587)
                            End If
                        End If
                    End If
                    popAcoes.AddMenu(StringResources.GetCachedString(1277140832) & ReportHelper.FormatTwoDecimalsMasked(CStr(_totals.mfk), String.Empty) & StringResources.GetCachedString(1277140768) & ReportHelper.FormatTwoDecimals(CStr(_totals.mfj), String.Empty) & respMenu,
                                     StringResources.GetCachedString(1277140844), False, False, False)
                    tempBool = True
                End If

                If _totals.mfn > 0.0R Then
                    respMenu = String.Empty
                    If _totals.mfp > 0.0R Then
                        If _totals.mfp = _totals.mfn Then
                            respMenu = StringResources.GetCachedString(1277140920)
                        Else
                            respMenu = StringResources.GetCachedString(1277140933) & ReportHelper.FormatTwoDecimalsMasked(CStr(_totals.mfq), String.Empty) & StringResources.GetCachedString(1277140990) & ReportHelper.FormatTwoDecimals(CStr(_totals.mfp), String.Empty) & StringResources.GetCachedString(1276644587)
                        End If
                    End If
                    popAcoes.AddMenu(StringResources.GetCachedString(1277140863) & ReportHelper.FormatTwoDecimalsMasked(CStr(_totals.mfo), String.Empty) & StringResources.GetCachedString(1277140768) & ReportHelper.FormatTwoDecimals(CStr(_totals.mfn), String.Empty) & respMenu,
                                     StringResources.GetCachedString(1277140811), False, False, False)
                    tempBool = True
                End If


                If _totals.mfu > 0.0R Then
                    devolucao = ReportHelper.FormatTwoDecimals(CStr(_totals.mfr + _totals.mfs + _totals.mft), String.Empty)
                    popAcoes.AddMenu(StringResources.GetCachedString(1277140826) & ReportHelper.FormatTwoDecimals(CStr(_totals.mfu), String.Empty) & StringResources.GetCachedString(1277140099) & devolucao,
                                         StringResources.GetCachedString(1277140192), False, False, False)
                    tempBool = True
                ElseIf _totals.mfr + _totals.mfs + _totals.mft > 0.0R And _totals.mfu <= 0.0R Then
                    popAcoes.AddMenu(StringResources.GetCachedString(1277140208) & ReportHelper.FormatTwoDecimals(CStr(_totals.mfr + _totals.mfs + _totals.mft), String.Empty),
                                     StringResources.GetCachedString(1277140192), False, False, False)
                    tempBool = True
                End If

                If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1277118792), StringResources.GetCachedString(1277127649) & Replace(SearchKeyTextBox.Text, "'", "''") & StringResources.GetCachedString(1277079195) & Val(ValueTextBox.Text) & StringResources.GetCachedString(1277140188), True, StringResources.GetCachedString(1276682617)) Then
                    popAcoes.AddMenu(StringResources.GetCachedString(1277140022), StringResources.GetCachedString(1277139973), True, True, False)
                End If


                If _totals.mfv + _totals.mfx > 0.0R AndAlso _totals.mfw > 0.0R Then
                    creditoAux = String.Empty
                    If Not AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276647743)).Equals(BranchTextBox.Text, StringComparison.InvariantCultureIgnoreCase) AndAlso CheckBoxActive.Checked Then
                        If String.IsNullOrWhiteSpace(CityTextBox.Text) OrElse CheckBoxDetails.Checked Then
                            creditoAux = StringResources.GetCachedString(1277139989)
                        End If
                    End If

                    If _totals.mfv > 0.0R Then
                        popAcoes.AddMenu(StringResources.GetCachedString(1277140068) & ReportHelper.FormatTwoDecimalsMasked(CStr(_totals.mfw), String.Empty) & StringResources.GetCachedString(1277140768) & ReportHelper.FormatTwoDecimals(CStr(_totals.mfv), String.Empty) & creditoAux,
                                         StringResources.GetCachedString(1277140042), False, False, False)
                    ElseIf _totals.mfx > 0.0R Then
                        popAcoes.AddMenu(StringResources.GetCachedString(1277140052) & ReportHelper.FormatTwoDecimalsMasked(CStr(_totals.mfw), String.Empty) & StringResources.GetCachedString(1277140768) & ReportHelper.FormatTwoDecimals(CStr(_totals.mfx), String.Empty) & creditoAux,
                                         StringResources.GetCachedString(1277140042), False, False, False)
                    End If
                    tempBool = True
                End If

                If _totals.mfu > 0.0R Then
                    popAcoes.AddMenu(StringResources.GetCachedString(1277140409), StringResources.GetCachedString(1277140472))
                End If

                If _totals.mfp > 0.0R Then
                    popAcoes.AddMenu(StringResources.GetCachedString(1277140428), StringResources.GetCachedString(1277140277))
                End If

                If tempBool Then
                    popAcoes.AddMenu(StringResources.GetCachedString(1276641573), StringResources.GetCachedString(1277140233))
                End If
            End If
        End If

        If tipoNota Then
            popAcoes.AddMenu(StringResources.GetCachedString(1277108537), StringResources.GetCachedString(1277140330))
            popAcoes.AddMenu(StringResources.GetCachedString(1276641573), StringResources.GetCachedString(1276938884))
        End If

        If exibirDeb Then
            If Val(AppSession.Session.FieldValues.GetStoredValue(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1277140347))) = 1 Then
                popAcoes.AddMenu(StringResources.GetCachedString(1277140319), StringResources.GetCachedString(1277139636))
            End If
            popAcoes.AddMenu(StringResources.GetCachedString(1277139594), StringResources.GetCachedString(1277139684))
        End If

        popAcoes.AddMenu(StringResources.GetCachedString(1277139709), StringResources.GetCachedString(1277139490))
        popAcoes.AddMenu(StringResources.GetCachedString(1277139510), StringResources.GetCachedString(1277139562))
        popAcoes.AddMenu(StringResources.GetCachedString(1277139520), StringResources.GetCachedString(1276647070))
        popAcoes.AddMenu(StringResources.GetCachedString(1277139878), StringResources.GetCachedString(1277139910))
        popAcoes.AddMenu(StringResources.GetCachedString(1277139931), StringResources.GetCachedString(1277139835))
        popAcoes.AddMenu(StringResources.GetCachedString(1277139795), StringResources.GetCachedString(1277139126))
        popAcoes.AddMenu(StringResources.GetCachedString(1277139086), StringResources.GetCachedString(1277139182))

        If Not exibirDeb AndAlso FormMode <> 2 AndAlso GridColumns.Rows > 0 Then
            popAcoes.AddMenu(StringResources.GetCachedString(1277139139), StringResources.GetCachedString(1277139156))
        End If

        If AppSession.Session.FeatureFlags.vvy() Then
            popAcoes.AddMenu(StringResources.GetCachedString(1276641573), StringResources.GetCachedString(1277138987))
            popAcoes.AddMenu(StringResources.GetCachedString(1277138955), StringResources.GetCachedString(1277139063))
            popAcoes.AddMenu(StringResources.GetCachedString(1276641573), StringResources.GetCachedString(1277139024))
        End If

        If exibirDeb AndAlso AccountingRules.IsThirdFlagEnabled() Then
            If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277124605), StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276870961) & Replace(SearchKeyTextBox.Text, "'", "''") & StringResources.GetCachedString(1277079195) & Val(ValueTextBox.Text), False)) <> 1 AndAlso
                AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276689951), StringResources.GetCachedString(1277015593) & 3 & StringResources.GetCachedString(1277015612) & Val(ValueTextBox.Text) & StringResources.GetCachedString(1277127831) & Replace(SearchKeyTextBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then

                popAcoes.AddMenu(StringResources.GetCachedString(1277139377), StringResources.GetCachedString(1277139351))
            Else
                popAcoes.AddMenu(StringResources.GetCachedString(1277139432), StringResources.GetCachedString(1277139404))
            End If
        End If

        If AppSession.Session.FeatureFlags.myq() Then
            tempBool = False
            For tempOrdem = GridColumns.Rows - 1 To 0 Step -1
                If Val(GridColumns.TextMatrix(tempOrdem, 1)) = 1 Then
                    If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086658), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & SqlText(GridColumns.TextMatrix(tempOrdem, 2)) & StringResources.GetCachedString(1276979104), False)) = 7 Then
                        tempBool = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276756998), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & SqlText(GridColumns.TextMatrix(tempOrdem, 2)) & StringResources.GetCachedString(1276979104), False)) = 1
                    End If

                    If tempBool Then Exit For
                End If
            Next

            If tempBool = False Then
                If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086658), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & SqlText(ParentKeyTextBox.Text) & StringResources.GetCachedString(1277086302) & Val(AmountTextBox.Text), False)) = 7 Then
                    tempBool = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276756998), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & SqlText(ParentKeyTextBox.Text) & StringResources.GetCachedString(1277086302) & Val(AmountTextBox.Text), False)) = 1
                End If
            End If

            If tempBool Then
                popAcoes.AddMenu(StringResources.GetCachedString(1277139239), StringResources.GetCachedString(1277139211))
            End If
        End If

        popAcoes.AddMenu(StringResources.GetCachedString(1277139304), StringResources.GetCachedString(1277139277))
        popAcoes.AddMenu(StringResources.GetCachedString(1277142698), StringResources.GetCachedString(1277142671))

        If exibirDeb Then
            If Val(AppSession.Session.FieldValues.GetStoredValue(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1277142756))) = 1 Then
                pmnGoogle = New NORRARA.Visual.PopUpMenu
                pmnGoogle.Title = StringResources.GetCachedString(1277142734)
                pmnGoogle.AddMenu(StringResources.GetCachedString(1277142561), StringResources.GetCachedString(1277142540))
                pmnGoogle.AddMenu(StringResources.GetCachedString(1277142636), StringResources.GetCachedString(1277142614))
                pmnGoogle.AddMenu(StringResources.GetCachedString(1277142967), StringResources.GetCachedString(1277143010))
                pmnGoogle.AddMenu(StringResources.GetCachedString(1276641573), String.Empty)
                pmnGoogle.AddMenu(StringResources.GetCachedString(1277143037), StringResources.GetCachedString(1277142838))
                pmnGoogle.AddMenu(StringResources.GetCachedString(1277142810), StringResources.GetCachedString(1277142858))
                pmnGoogle.AddMenu(StringResources.GetCachedString(1277142191), StringResources.GetCachedString(1277142240))
                pmnGoogle.AddMenu(StringResources.GetCachedString(1276641573), String.Empty)
                pmnGoogle.AddMenu(StringResources.GetCachedString(1277142215), StringResources.GetCachedString(1277142027))
                pmnGoogle.AddMenu(StringResources.GetCachedString(1277142128), StringResources.GetCachedString(1277142451))
                pmnGoogle.AddMenu(StringResources.GetCachedString(1277142425), StringResources.GetCachedString(1277142493))
                popAcoes.AddMenu(StringResources.GetCachedString(1277142277), StringResources.GetCachedString(1277142375), False, False, True, True, pmnGoogle)
            End If
            popAcoes.AddMenu(StringResources.GetCachedString(1277142393), StringResources.GetCachedString(1277141694), False, Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277141651), StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276823411) & Val(ValueTextBox.Text) & StringResources.GetCachedString(1276871736) & Replace(SearchKeyTextBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), False)) <> String.Empty, True, True)
        End If

        If AppSession.Session.FeatureFlags.myn() AndAlso PendingItems IsNot Nothing AndAlso PendingItems.Count > 0 Then
            pmnClienteMarca = New NORRARA.Visual.PopUpMenu
            pmnClienteMarca.Title = StringResources.GetCachedString(1277141733)
            For Each nomeMarca In PendingItems
                pmnClienteMarca.AddMenu(nomeMarca, StringResources.GetCachedString(1277141703) & Val(nomeMarca))
            Next
            popAcoes.AddMenu(StringResources.GetCachedString(1277141733), StringResources.GetCachedString(1277141721), False, False, True, True, pmnClienteMarca)
        End If

        If tipoNota And ResultGrid.Rows > 0 And ItemsCheckBox.Checked Then
            popAcoes.AddMenu(StringResources.GetCachedString(1276641573), StringResources.GetCachedString(1276939252))
            popAcoes.AddMenu(StringResources.GetCachedString(1277141549), StringResources.GetCachedString(1277141515))
            popAcoes.AddMenu(StringResources.GetCachedString(1277141603), StringResources.GetCachedString(1277141627))
        End If

        companyInfo = New FiscalTextWriter.CompanyInfo
        If FormMode > 0 Then
            companyInfo = New AccessChecker2().irt(SearchKeyTextBox.Text, CInt(Val(ValueTextBox.Text)))

            If Not String.IsNullOrWhiteSpace(companyInfo.Serial) OrElse
                Not String.IsNullOrWhiteSpace(companyInfo.Document) OrElse
                Not String.IsNullOrWhiteSpace(companyInfo.Complement) Then
                popAcoes.AddMenu(StringResources.GetCachedString(1276641573), StringResources.GetCachedString(1277141581))
            End If

            If Not String.IsNullOrWhiteSpace(companyInfo.Serial) Then
                popAcoes.AddMenu(StringResources.GetCachedString(1277141592) & tempChar & StringResources.GetCachedString(1277141925) & companyInfo.Serial & StringResources.GetCachedString(1276686126), StringResources.GetCachedString(1277141936))
            End If

            If Not String.IsNullOrWhiteSpace(companyInfo.Document) Then
                If Not String.IsNullOrWhiteSpace(companyInfo.Complement) AndAlso companyInfo.Complement = companyInfo.Document Then
                    popAcoes.AddMenu(StringResources.GetCachedString(1277141893), StringResources.GetCachedString(1277142005))
                Else
                    popAcoes.AddMenu(StringResources.GetCachedString(1277141960), StringResources.GetCachedString(1277142005))
                End If
            End If

            If Not String.IsNullOrWhiteSpace(companyInfo.Complement) AndAlso companyInfo.Complement <> companyInfo.Document Then
                popAcoes.AddMenu(StringResources.GetCachedString(1277141807), StringResources.GetCachedString(1277141779))
            End If

            If Not String.IsNullOrWhiteSpace(companyInfo.Document) Then
                If exibirDeb Then
                    popAcoes.AddMenu(StringResources.GetCachedString(1277141866) & tempChar & StringResources.GetCachedString(1277141887), StringResources.GetCachedString(1277141852))
                    popAcoes.AddMenu(StringResources.GetCachedString(1277141173) & tempChar & StringResources.GetCachedString(1277141132), StringResources.GetCachedString(1277141233))
                    popAcoes.AddMenu(StringResources.GetCachedString(1277141196) & tempChar & StringResources.GetCachedString(1277141025), StringResources.GetCachedString(1277141006))
                End If
            End If

            If Not String.IsNullOrWhiteSpace(companyInfo.Serial) Then
                Select Case CType(FormMode, OutputKind)
                    Case OutputKind.estoque
                        seletor = CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277141092), StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276870961) & Replace(SearchKeyTextBox.Text, "'", "''") & StringResources.GetCachedString(1276870915) & Val(ValueTextBox.Text), False)))
                        If String.IsNullOrWhiteSpace(companyInfo.Complement) OrElse (seletor > 0 AndAlso Not String.IsNullOrWhiteSpace(companyInfo.Document)) Then
                            popAcoes.AddMenu(StringResources.GetCachedString(1276641573), StringResources.GetCachedString(1277141108))
                        End If

                        If String.IsNullOrWhiteSpace(companyInfo.Complement) Then
                            popAcoes.AddMenu(StringResources.GetCachedString(1277141062), StringResources.GetCachedString(1277141430))
                        End If

                        If seletor > 0 AndAlso Not String.IsNullOrWhiteSpace(companyInfo.Document) Then
                            popAcoes.AddMenu(StringResources.GetCachedString(1277141377) & seletor, StringResources.GetCachedString(1277141470))
                        End If
                End Select
            End If

            If AppSession.Session.FeatureFlags.vvw() OrElse AppSession.Session.FeatureFlags.myf() Then

                If exibirDeb Then

                    popAcoes.AddMenu(StringResources.GetCachedString(1276641573), StringResources.GetCachedString(1277141294))

                    popAcoes.AddMenu(StringResources.GetCachedString(1277141305) & tempChar & StringResources.GetCachedString(1277141274), StringResources.GetCachedString(1277141353))
                    If Not String.IsNullOrWhiteSpace(companyInfo.Document) Then
                        popAcoes.AddMenu(StringResources.GetCachedString(1277141313) & tempChar & StringResources.GetCachedString(1276822033), StringResources.GetCachedString(1277144745))
                    End If

                    Select Case CType(FormMode, OutputKind)
                        Case OutputKind.estoque, OutputKind.estoque_oferta

                            If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277112146), StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276870961) & Replace(SearchKeyTextBox.Text, "'", "''") & StringResources.GetCachedString(1276870915) & Val(ValueTextBox.Text), False)) = 4 Then
                                pmnMarcas = New NORRARA.Visual.PopUpMenu
                                pmnMarcas.Title = StringResources.GetCachedString(1277144715)
                                pmnMarcas.AddMenu(StringResources.GetCachedString(1277144804), StringResources.GetCachedString(1277144609))
                                pmnMarcas.AddMenu(StringResources.GetCachedString(1276641573), StringResources.GetCachedString(1277144630))

                                Dim tempBool2 As Boolean = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277144577), StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276870961) & Replace(SearchKeyTextBox.Text, "'", "''") & StringResources.GetCachedString(1276870915) & Val(ValueTextBox.Text), False)) > 0.0R
                                pmnMarcas.AddMenu(StringResources.GetCachedString(1277144599), StringResources.GetCachedString(1277144697), False, False, tempBool2, True)

                                popAcoes.AddMenu(pmnMarcas.Title, StringResources.GetCachedString(1277144654), False, False, True, True, pmnMarcas)

                            End If
                    End Select
                End If
            End If
        End If

        If _calcScope.ozi Then
            popAcoes.AddMenu(StringResources.GetCachedString(1276641573), StringResources.GetCachedString(1277144993))
            popAcoes.AddMenu(StringResources.GetCachedString(1277145004), StringResources.GetCachedString(1277144971))
        End If

        If AppSession.Session.FeatureFlags.vvv() = NORRARA.Licencas.Lorrania.EdicoesQuadatro.juridico_completo Then
            If LCase(Trim(QuickSearchTextBox.Text)) <> StringResources.GetCachedString(1277118821) Then
                If exibirDeb And Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277120557), StringResources.GetCachedString(1277144989), StringResources.GetCachedString(1276870961) & Replace(SearchKeyTextBox.Text, "'", "''") & StringResources.GetCachedString(1276870915) & Val(ValueTextBox.Text), False)) = 1 Or
                        Not exibirDeb And ItemsCheckBox.Checked Then
                    popAcoes.AddMenu(StringResources.GetCachedString(1276641573), StringResources.GetCachedString(1277145080))
                    popAcoes.AddMenu(StringResources.GetCachedString(1277145031), StringResources.GetCachedString(1277144868), False, _documentSettings.ujm)
                End If
            End If
        End If

        If AppSession.Session.FeatureFlags.vvw() AndAlso AccessChecker.IsStateOne(SearchKeyTextBox.Text) Then
            pmnGoogle = New NORRARA.Visual.PopUpMenu
            pmnGoogle.Title = StringResources.GetCachedString(1277144835)
            pmnGoogle.AddMenu(StringResources.GetCachedString(1277144852), StringResources.GetCachedString(1277144911))
            pmnGoogle.AddMenu(StringResources.GetCachedString(1277144927), StringResources.GetCachedString(1277144222))
            pmnGoogle.AddSep()
            pmnGoogle.AddMenu(StringResources.GetCachedString(1277144304), StringResources.GetCachedString(1277144103))
            popAcoes.AddMenu(pmnGoogle.Title, StringResources.GetCachedString(1277144117), False, False, True, True, pmnGoogle)
        ElseIf AppSession.Session.FeatureFlags.vvy() AndAlso AccessChecker.IsStateThree(SearchKeyTextBox.Text) Then
            pmnGoogle = New NORRARA.Visual.PopUpMenu
            pmnGoogle.Title = StringResources.GetCachedString(1277144078)
            pmnGoogle.AddMenu(StringResources.GetCachedString(1277144160), StringResources.GetCachedString(1277144485))
            pmnGoogle.AddMenu(StringResources.GetCachedString(1277144927), StringResources.GetCachedString(1277144222))
            pmnGoogle.AddSep()
            pmnGoogle.AddMenu(StringResources.GetCachedString(1277144506), StringResources.GetCachedString(1277144103))
            popAcoes.AddMenu(pmnGoogle.Title, StringResources.GetCachedString(1277144117), False, False, True, True, pmnGoogle)
        ElseIf AppSession.Session.FeatureFlags.myf() And AccessChecker.IsStateTwo(SearchKeyTextBox.Text) Then
            pmnGoogle = New NORRARA.Visual.PopUpMenu
            pmnGoogle.Title = StringResources.GetCachedString(1277144558)
            pmnGoogle.AddMenu(StringResources.GetCachedString(1277144852), StringResources.GetCachedString(1277144512))
            popAcoes.AddMenu(pmnGoogle.Title, StringResources.GetCachedString(1277144529), False, False, True, True, pmnGoogle)
        End If

        If AppSession.Session.FeatureFlags.vvw() AndAlso AccessChecker.IsStateOne(SearchKeyTextBox.Text) OrElse
          AppSession.Session.FeatureFlags.myf() AndAlso AccessChecker.IsStateTwo(SearchKeyTextBox.Text) OrElse
          AppSession.Session.FeatureFlags.vvy() AndAlso AccessChecker.IsStateThree(SearchKeyTextBox.Text) Then

            popAcoes.AddMenu(StringResources.GetCachedString(1276641573), StringResources.GetCachedString(1277144363))
            popAcoes.AddMenu(StringResources.GetCachedString(1277144374) & tempChar & StringResources.GetCachedString(1277144422), StringResources.GetCachedString(1277144437))

            modoOferta = AppSession.Session.FeatureFlags.vvy() AndAlso AccessChecker.IsStateThree(SearchKeyTextBox.Text) AndAlso FormMode = 3
            modoEstoque = AppSession.Session.FeatureFlags.vvw() AndAlso AccessChecker.IsStateOne(SearchKeyTextBox.Text) AndAlso FormMode = 1

            If exibirDeb Then
                If tipoNota Then
                    If modoOferta OrElse modoEstoque Then
                        If AccountingRules.IsFeatureEnabled3() AndAlso Not AccountingRules.IsIniFlagEnabled() AndAlso String.IsNullOrWhiteSpace(companyInfo.Document) Then
                            popAcoes.AddMenu(StringResources.GetCachedString(1276641573), StringResources.GetCachedString(1277144389))
                            popAcoes.AddMenu(StringResources.GetCachedString(1277143717) & tempChar & StringResources.GetCachedString(1277143737), StringResources.GetCachedString(1277143777))
                        End If
                    End If
                End If
            End If
        End If

        opcaoEscolhida = Trim(popAcoes.ShowPopupMenu(OkButton)).ToLower()

        pmnClienteMarca = Nothing
        pmnGoogle = Nothing
        pmnMarcas = Nothing
        popAcoes = Nothing

        RunCommand(opcaoEscolhida, tempChar, companyInfo)
    End Sub

End Class
