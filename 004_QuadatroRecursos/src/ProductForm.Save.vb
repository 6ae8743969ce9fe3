Imports System.Convert
Imports System.Data.OleDb
Imports System.Math

Partial Public NotInheritable Class ProductForm
    Inherits Form

#Region " Métodos de Eventos do Controle "

    Private Sub ValidateAndSave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim mensagemErro As String = String.Empty
        Dim opResultado As Boolean

        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646325), StringResources.GetCachedString(1276644140), DialogMode.Edit, True, String.Empty, False) Then
            Dim camposObrigatorios As String() = {StringResources.GetCachedString(1276819967), StringResources.GetCachedString(1276819918), StringResources.GetCachedString(1277029681), StringResources.GetCachedString(1275605346)}
            Dim controles As Object = New Object() {PhoneBox, ZipBox, TypeCombo, StatusCombo}

            If FormStateHelpers.ValidateRequiredFields(camposObrigatorios, controles, True) Then

                If Trim(PhoneBox.Text) = StringResources.GetCachedString(1277117186) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275605357), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(PhoneBox, True, True)
                    Exit Sub
                End If
                If Trim(PhoneBox.Text) = StringResources.GetCachedString(1277117206) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275608721), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(PhoneBox, True, True)
                    Exit Sub
                End If
                If Not NORRARA.Geral.ValidarCodigoNumericoTextual(Trim(PhoneBox.Text)) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275608629), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(PhoneBox, True, True)
                    Exit Sub
                End If
                If InStr(1, PhoneBox.Text, StringResources.GetCachedString(1276649005), CompareMethod.Binary) > 0 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275608984), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(PhoneBox, True, True)
                    Exit Sub
                End If
                If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685091), StringResources.GetCachedString(1276648071) & EscapeSqlText(Trim(Strings.Left(NoteBox.Text, 3))) & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275608847), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(NoteBox, True, True)
                    Exit Sub
                End If
                If Trim(GetPeriodEndBox.Text).Length > 0 Then
                    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685091), StringResources.GetCachedString(1276648071) & EscapeSqlText(Trim(Strings.Left(GetPeriodEndBox.Text, 3))) & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275608953), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(GetPeriodEndBox, True, True)
                        Exit Sub
                    End If
                    If NORRARA.Numeros.ValEx(GetPeriodStartBox.Text) <= 0 Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275608241), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(GetPeriodStartBox, True, True)
                        Exit Sub
                    End If
                End If

                If Val(AddressBox.Text) <> 0 Then
                    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276684513), StringResources.GetCachedString(1276644309) & Val(AddressBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276953884), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(AddressBox, True, True)
                        Exit Sub
                    End If
                End If

                If Val(GetDescriptionBox2.Text) <> 0 Then
                    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276689759), StringResources.GetCachedString(1276445844) & Val(AddressBox.Text) & StringResources.GetCachedString(1276682602) & Val(GetDescriptionBox2.Text), True, StringResources.GetCachedString(1276682617)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275608282), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(GetDescriptionBox2, True, True)
                        Exit Sub
                    End If
                End If

                If Val(GetCodeBox2.Text) <> 0 Then
                    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276684491), StringResources.GetCachedString(1276644309) & Val(GetCodeBox2.Text), True, StringResources.GetCachedString(1276682617)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275608088), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(GetCodeBox2, True, True)
                        Exit Sub
                    End If
                End If

                If GetTextBox17.Text <> String.Empty Then
                    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276692697), StringResources.GetCachedString(1276648071) & EscapeSqlText(GetTextBox17.Text) & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                        If GetMainTabs.TabPages.Contains(GetTabPage35) Then GetMainTabs.SelectedTab = GetTabPage35
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275608190), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(GetTextBox17, True, True)
                        Exit Sub
                    End If
                End If

                If NORRARA.Numeros.ValEx(GetCodeBox.Text) < NORRARA.Numeros.ValEx(GetDescriptionBox.Text) Then
                    If GetMainTabs.TabPages.Contains(DetailsTab) Then GetMainTabs.SelectedTab = DetailsTab
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275608497), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(GetDescriptionBox, True, True)
                    Exit Sub
                End If

                If AppSession.Session.FeatureFlags.IsEnabled() Then
                    If Trim(GetAccountBox.Text) <> String.Empty Then
                        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276765666), StringResources.GetCachedString(1276648071) & EscapeSqlText(GetAccountBox.Text) & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277015822), MsgBoxStyle.Exclamation, String.Empty)
                            NORRARA.Visual.Forms.Foco(GetAccountBox, True, True)
                            Exit Sub
                        End If
                    End If
                End If

                ' 1) teste do primeiro codigo de barra:
                If Trim(ContactPersonBox.Text) <> String.Empty Then
                    Select Case Len(ContactPersonBox.Text)
                        Case 8, 12
                        Case 13
                            If NORRARA.Digitos.CalculaDigitoBarrasEAN13(ContactPersonBox.Text) <> CInt(Val(Strings.Right(ContactPersonBox.Text, 1))) Then
                                mensagemErro = mensagemErro & StringResources.GetCachedString(1275608556)
                            End If
                        Case Else
                            mensagemErro = mensagemErro & StringResources.GetCachedString(1275608556)
                    End Select
                End If


                ' 2) teste do segundo código de barra:
                If Trim(GetStartBox.Text) <> String.Empty Then
                    If Len(GetStartBox.Text) <> 14 Then
                        mensagemErro = mensagemErro & StringResources.GetCachedString(1275608364)
                    ElseIf NORRARA.Digitos.CalculaDigitoBarrasDun14(GetStartBox.Text) <> CInt(Val(Strings.Right(GetStartBox.Text, 1))) Then
                        mensagemErro = mensagemErro & StringResources.GetCachedString(1275608364)
                    ElseIf Trim(ContactPersonBox.Text) <> String.Empty AndAlso Len(ContactPersonBox.Text) = 13 Then
                        If Strings.Left(GetStartBox.Text, 12) <> Trim(Strings.Left(ContactPersonBox.Text, 12)) Then
                            mensagemErro = mensagemErro & StringResources.GetCachedString(1275608441)
                        End If
                    End If
                End If

                If Trim(GetSuffixBox.Text) <> String.Empty AndAlso Trim(GetOwnerBox.Text) = String.Empty Then
                    Select Case CType(CInt(Val(TypeCombo.Text)), StatusCode)
                        Case StatusCode.Normal, StatusCode.Service
                        Case Else
                            If GetMainTabs.TabPages.Contains(DetailsTab) Then GetMainTabs.SelectedTab = DetailsTab
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275607692), MsgBoxStyle.Exclamation, String.Empty)
                            NORRARA.Visual.Forms.Foco(GetOwnerBox, True, True)
                            Exit Sub
                    End Select
                End If

                If GetFilterBox.Text <> String.Empty Then
                    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & EscapeSqlText(GetFilterBox.Text) & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                        If GetMainTabs.TabPages.Contains(DetailsTab) Then GetMainTabs.SelectedTab = DetailsTab
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275607657), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(GetFilterBox, True, True)
                        Exit Sub
                    ElseIf Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276842031), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & EscapeSqlText(GetFilterBox.Text) & StringResources.GetCachedString(1276645316), False)) <> 1 Then
                        If GetMainTabs.TabPages.Contains(DetailsTab) Then GetMainTabs.SelectedTab = DetailsTab
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275607642), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(GetFilterBox, True, True)
                        Exit Sub
                    End If
                End If

                Select Case Val(TypeCombo.Text)
                    Case 0, 2
                        If GetRangeCheck.Checked Then
                            If NORRARA.Numeros.ValEx(GetRangeStartBox.Text) <= 0 Then
                                If GetMainTabs.TabPages.Contains(GetTabPage42) Then GetMainTabs.SelectedTab = GetTabPage42
                                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275608032), MsgBoxStyle.Exclamation, String.Empty)
                                NORRARA.Visual.Forms.Foco(GetRangeStartBox, True, True)
                                Exit Sub
                            End If
                        End If
                End Select

                If mensagemErro = String.Empty Then

                    Call ValidateFilters(True, String.Empty)

                Else

                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276641434) & mensagemErro, MsgBoxStyle.Information, String.Empty)

                End If
                Me.Enabled = False
                If GetStatusFlag.IsGray And AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & EscapeSqlText(PhoneBox.Text) & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) And IsNumeric(PhoneBox.Text) Then
                    CType(GetLockCheck, CheckBox).Checked = True
                    Call CreateNewRecord(GetNewButton, New EventArgs())
                    CType(GetLockCheck, CheckBox).Checked = False
                End If
                opResultado = AppSession.GetDatabase().TBGravaRegistro(
                                StringResources.GetCachedString(1276685106),
                                New String() {StringResources.GetCachedString(1276376200), StringResources.GetCachedString(1277153271), StringResources.GetCachedString(1277124786), StringResources.GetCachedString(1276491451), StringResources.GetCachedString(1276491500),
                                              StringResources.GetCachedString(1276491414), StringResources.GetCachedString(1275607919), StringResources.GetCachedString(1277124750), StringResources.GetCachedString(1275607872), StringResources.GetCachedString(1277148570),
                                              StringResources.GetCachedString(1275607895), StringResources.GetCachedString(1276645010), StringResources.GetCachedString(1277085856), StringResources.GetCachedString(1277086546), StringResources.GetCachedString(1276843162),
                                              StringResources.GetCachedString(1277116795), StringResources.GetCachedString(1276951138), StringResources.GetCachedString(1276648922), StringResources.GetCachedString(1276824611), StringResources.GetCachedString(1276644844),
                                              StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276375907), StringResources.GetCachedString(1276375855), StringResources.GetCachedString(1277137222),
                                              StringResources.GetCachedString(1277120765), StringResources.GetCachedString(1276842649), StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1277124632), StringResources.GetCachedString(1277128603),
                                              StringResources.GetCachedString(1276843849), StringResources.GetCachedString(1277095414), StringResources.GetCachedString(1276843665), StringResources.GetCachedString(1276650324), StringResources.GetCachedString(1276685207),
                                              StringResources.GetCachedString(1275607211), StringResources.GetCachedString(1276843817), StringResources.GetCachedString(1276842962), StringResources.GetCachedString(1277124882), StringResources.GetCachedString(1277124962),
                                              StringResources.GetCachedString(1277124978), StringResources.GetCachedString(1276842785), StringResources.GetCachedString(1276842031), StringResources.GetCachedString(1276842161), StringResources.GetCachedString(1276842210),
                                              StringResources.GetCachedString(1276842512), StringResources.GetCachedString(1276843262), StringResources.GetCachedString(1276842694), StringResources.GetCachedString(1276842981), StringResources.GetCachedString(1276842564),
                                              StringResources.GetCachedString(1276854102), StringResources.GetCachedString(1277125448), StringResources.GetCachedString(1277125464), StringResources.GetCachedString(1276842207), StringResources.GetCachedString(1276826705),
                                              StringResources.GetCachedString(1277019650), StringResources.GetCachedString(1276950367), StringResources.GetCachedString(1277138841), StringResources.GetCachedString(1276155664), StringResources.GetCachedString(1276155677),
                                              StringResources.GetCachedString(1277019325), StringResources.GetCachedString(1276343470), StringResources.GetCachedString(1276989496), StringResources.GetCachedString(1276989445), StringResources.GetCachedString(1276989462),
                                              StringResources.GetCachedString(1276989539), StringResources.GetCachedString(1276989548), StringResources.GetCachedString(1277140707), StringResources.GetCachedString(1276340626), StringResources.GetCachedString(1277140728),
                                              StringResources.GetCachedString(1275607226), StringResources.GetCachedString(1276370715), StringResources.GetCachedString(1276370802), StringResources.GetCachedString(1276369932), StringResources.GetCachedString(1276370695),
                                              StringResources.GetCachedString(1277124988), StringResources.GetCachedString(1277124939), StringResources.GetCachedString(1277124955), StringResources.GetCachedString(1277085990), StringResources.GetCachedString(1276688193),
                                              StringResources.GetCachedString(1275607184), StringResources.GetCachedString(1275607273), StringResources.GetCachedString(1275607236)},
                                New String() {ReportHelper.FormatQuantityCell(GetSupplierBox.Text, String.Empty, True),
                                              GetFilterBox.Text,
                                              ReportHelper.FormatTwoDecimalsMasked(CStr(NORRARA.Numeros.ValEx(GetTextBox1.Text)), String.Empty),
                                              _cachedContext.PrimaryValue,
                                              _cachedContext.SecondaryValue,
                                              _cachedContext.TertiaryValue,
                                              CStr(Val(ContactEmailBox.Text)),
                                              CStr(GetCheckBox12.Checked),
                                              _cachedKey,
                                              ReportHelper.FormatUnitCell(CStr(NORRARA.Numeros.ValEx(GetNotesBox.Text)), String.Empty, True),
                                              ContactTitleBox.Text,
                                              ContactPhoneBox.Text,
                                              CStr(Round(NORRARA.Numeros.ValEx(GetTextBox14.Text), 4)),
                                              CStr(Round(NORRARA.Numeros.ValEx(GetTextBox13.Text), 4)),
                                              CStr(PromotionCheck.Checked),
                                              CStr(GetCheckBox36.Checked),
                                              CStr(TerminalCheck.Checked),
                                              NameBox.Text,
                                              CStr(BirthDatePicker.Value),
                                              PhoneBox.Text,
                                              ZipBox.Text,
                                              EmailBox.Text,
                                              CStr(GetCheckBox16.Checked),
                                              CStr(GetCheckBox25.Checked),
                                              CStr(GetRangeCheck.Checked),
                                              ReportHelper.FormatTwoDecimalsMasked(GetRangeStartBox.Text, String.Empty),
                                              ReportHelper.FormatTwoDecimalsMasked(GetTextBox22.Text, String.Empty),
                                              Trim(Strings.Left(NoteBox.Text, 3)),
                                              Trim(Strings.Left(GetPeriodEndBox.Text, 3)),
                                              CStr(NORRARA.Numeros.ValEx(GetPeriodStartBox.Text)),
                                              ReportHelper.FormatQuantityCell(GetTextBox54.Text, String.Empty, True),
                                              ReportHelper.FormatQuantityCell(GetTextBox55.Text, String.Empty, False),
                                              CStr(Val(TypeCombo.Text)),
                                              CStr(Val(StatusCombo.Text)),
                                              CStr(Val(AddressBox.Text)),
                                              CStr(Val(GetDescriptionBox2.Text)),
                                              CStr(Val(GetCodeBox2.Text)),
                                              ContactPersonBox.Text,
                                              GetExtraBox.Text,
                                              GetSuffixBox.Text,
                                              GetOwnerBox.Text,
                                              GetStartBox.Text,
                                              CStr(BlockedCheck.Checked),
                                              ReportHelper.FormatUnitCell(CountryBox.Text, String.Empty, False),
                                              ReportHelper.FormatUnitCell(PostalBox.Text, String.Empty, False),
                                              CStr(GetCheckBox15.Checked),
                                              CStr(Val(GetComboBox24.Text)),
                                              CStr(Round(NORRARA.Numeros.ValEx(GetTextBox21.Text), 4)),
                                              CStr(Round(NORRARA.Numeros.ValEx(GetTextBox20.Text), 4)),
                                              GetTextBox17.Text,
                                              GetTextBox38.Text,
                                              CStr(Val(GetMainCodeBox.Text)),
                                              CStr(Val(SubgroupCodeBox.Text)),
                                              ReferenceBox.Text,
                                              RegistrationBox.Text,
                                              CStr(If(CreditCheck.Checked, 1, 0)),
                                              CStr(ActiveCheck.Checked),
                                              CStr(Round(NORRARA.Numeros.ValEx(MarginBox.Text), 4)),
                                              CStr(Round(NORRARA.Numeros.ValEx(PaymentTermBox.Text), 3)),
                                              CStr(Round(NORRARA.Numeros.ValEx(DiscountBox.Text), 3)),
                                              CStr(Round(NORRARA.Numeros.ValEx(CreditLimitBox.Text), 3)),
                                              ReportHelper.FormatTwoDecimalsMasked(CStr(NORRARA.Numeros.ValEx(StockLevelBox.Text)), String.Empty),
                                              ReportHelper.FormatQuantityCell(CStr(NORRARA.Numeros.ValEx(GetTextBox53.Text)), String.Empty, True),
                                              ReportHelper.FormatQuantityCell(CStr(NORRARA.Numeros.ValEx(GetTextBox52.Text)), String.Empty, True),
                                              ReportHelper.FormatQuantityCell(CStr(NORRARA.Numeros.ValEx(GetTextBox51.Text)), String.Empty, True),
                                              ReportHelper.FormatQuantityCell(CStr(NORRARA.Numeros.ValEx(GetTextBox50.Text)), String.Empty, True),
                                              ReportHelper.FormatQuantityCell(CStr(NORRARA.Numeros.ValEx(GetTextBox49.Text)), String.Empty, True),
                                              ReportHelper.FormatQuantityCell(CStr(NORRARA.Numeros.ValEx(GetTextBox47.Text)), String.Empty, False),
                                              CStr(GetDateTimePicker56.Value),
                                              ReportHelper.FormatQuantityCell(CStr(NORRARA.Numeros.ValEx(GetTextBox48.Text)), String.Empty, False),
                                              CStr(GetCheckBox43.Checked),
                                              CStr(NORRARA.Numeros.ValEx(ReportHelper.FormatFourDecimals(GetDescriptionBox.Text, String.Empty))),
                                              CStr(NORRARA.Numeros.ValEx(ReportHelper.FormatFourDecimals(GetCodeBox.Text, String.Empty))),
                                              CStr(If(DailyControlCheck.Checked, 1, 0)),
                                              CStr(If(GetSecondaryCheck.Checked, 1, 0)),
                                              GetRangeEndBox.Text,
                                              If(GetCategoryCombo.SelectedIndex <= 0, String.Empty, UCase(GetCategoryCombo.Text)),
                                              GetCategoryCodeBox.Text,
                                              GetDateBox.Text,
                                              CStr(Val(NORRARA.Formatacao.So_Numeros(PhoneBox.Text, False))),
                                              CStr(Val(GetStatusCombo.Text)),
                                              If(GetStatusCombo.SelectedIndex > 0, StringResources.GetCachedString(1276651315), StringResources.GetCachedString(1276648305)),
                                              Trim(GetAccountBox.Text)},
                                StringResources.GetCachedString(1276648071) & EscapeSqlText(PhoneBox.Text) & StringResources.GetCachedString(1276645316),
                                Not _hasAttachment,
                                True,
                                StringResources.GetCachedString(1276648086),
                                StringResources.GetCachedString(1276648177),
                                True,
                                False,
                                False,
                                String.Empty,
                                String.Empty)
                If opResultado Then

                    AppSession.GetDatabase().TBApagaRegistro(
                            StringResources.GetCachedString(1276684451),
                            StringResources.GetCachedString(1276645115) & EscapeSqlText(PhoneBox.Text) & StringResources.GetCachedString(1276645316),
                            False,
                            True,
                            True,
                            StringResources.GetCachedString(1276647978),
                            String.Empty,
                            String.Empty)
                    For intLinha As Integer = 0 To GetFlexGrid44.Rows - 1
                        AppSession.GetDatabase().TBGravaRegistro(
                                StringResources.GetCachedString(1276684451),
                                New String() {StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1277095145), StringResources.GetCachedString(1276684478)},
                                New Object() {Val(GetFlexGrid44.TextMatrix(intLinha, 0)), NORRARA.Numeros.ValEx(ReportHelper.FormatQuantityCell(GetFlexGrid44.TextMatrix(intLinha, 2), String.Empty, True)), PhoneBox.Text},
                                StringResources.GetCachedString(1276645115) & EscapeSqlText(PhoneBox.Text) & StringResources.GetCachedString(1276870915) & Val(GetFlexGrid44.TextMatrix(intLinha, 0)),
                                False,
                                True,
                                StringResources.GetCachedString(1276648086),
                                StringResources.GetCachedString(1276648177),
                                False,
                                False,
                                False,
                                String.Empty,
                                String.Empty)
                    Next

                    If AppSession.ActiveHandle IsNot Nothing Then
                        AppSession.ActiveHandle.RefreshRecord(Trim(PhoneBox.Text), False)
                    End If

                End If
                RefreshImageControls()
                Me.Enabled = True

                GetStatusFlag.Signal(If(opResultado, NORRARA.Visual.InfoFlag.Flags.Blue, If(GetStatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Gray, NORRARA.Visual.InfoFlag.Flags.Red)))
            End If
        End If

    End Sub

#End Region
End Class
