Partial Public NotInheritable Class ItemSelectionForm
    Inherits Form

    'Carrega o XML da Nota Fiscal Eletrônica e preenche o formulário com os dados da nota
    Public Sub ImportInvoice(ByVal sXML As String)
        Dim sLogErros As String = String.Empty
        Dim sNota As String = String.Empty
        Dim sConteudoXML As String = String.Empty
        Dim sCodigo As String = String.Empty
        Dim sArquivo As String = String.Empty
        Dim sItens As String = String.Empty
        Dim sCodigoGerenacialNFe As String = String.Empty
        Dim sCFOPs As String = String.Empty

        If sXML.Length > 0 OrElse NORRARA.Arquivos.DialogoAbrirArquivo(sArquivo, StringResources.GetCachedString(1277152379), AppSession.Session.Logger.ReadSetting(StringResources.GetCachedString(1277152336), StringResources.GetCachedString(1277152672), False), StringResources.GetCachedString(1277152698)) Then

            AppSession.Session.Logger.WriteSetting(StringResources.GetCachedString(1277152336), StringResources.GetCachedString(1277152672), NORRARA.Arquivos.RetornaNomePasta(sArquivo, True), True, False)

            'consulta a situação da nota no Sefaz quando o arquivo foi escolhido pelo usuário
            If sXML.Length = 0 AndAlso AppSession.Session.FeatureFlags.IsSefazLoginEnabled() AndAlso
               NORRARA.Geral.MsgBox_Pergunta(StringResources.GetCachedString(1277164646), MsgBoxStyle.DefaultButton2, String.Empty) Then
                If Not New AccessChecker2().CheckInvoiceStatus(sArquivo, False) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277164974), MsgBoxStyle.Exclamation, String.Empty)
                    LoadRecord()
                    Exit Sub
                End If
            End If

            sCodigo = String.Empty
            Dim bCarregaSugestao As Boolean
            Dim dDesconto As Double
            Dim objNota As Object
            Dim linha As Integer
            Dim I As Integer
            Dim nSugestaoFornecedorNFe As Integer = 0
            sItens = String.Empty
            sNota = String.Empty
            sCodigoGerenacialNFe = String.Empty
            Dim C_ARQS As Short
            Dim bVoltaGeracaoWS As Boolean

            If sXML.Length = 0 Then
                bCarregaSugestao = NORRARA.Geral.MsgBox_Pergunta(StringResources.GetCachedString(1277164941), MsgBoxStyle.DefaultButton2, String.Empty)
            Else
                bCarregaSugestao = True
                sArquivo = NORRARA.Arquivos.RetornaNovoArquivoTemp(StringResources.GetCachedString(1276960288), StringResources.GetCachedString(1276651383), False, String.Empty)
                NORRARA.Arquivos.GravarArquivoTexto(sArquivo, sXML, False, True, System.Text.Encoding.UTF8, String.Empty)
            End If

            bVoltaGeracaoWS = False
            If New FiscalNoteService().ImportXmlFile(sArquivo, AppSession.Session.FeatureFlags.GetCurrentUserId(), nSugestaoFornecedorNFe, sItens, sNota, sCodigoGerenacialNFe, sLogErros, bCarregaSugestao, bVoltaGeracaoWS) Then
                AppSession.Session.Logger.WriteEntry(StringResources.GetCachedString(1277135306), StringResources.GetCachedString(1277165004) & Trim(If(Trim(sNota) <> String.Empty, StringResources.GetCachedString(1277164850) & Trim(sNota), String.Empty) & If(Trim(sItens) <> String.Empty, StringResources.GetCachedString(1276877337) & Trim(sItens), String.Empty) & If(nSugestaoFornecedorNFe <> 0, StringResources.GetCachedString(1276873272) & nSugestaoFornecedorNFe, String.Empty) & If(Trim(sCodigoGerenacialNFe) <> String.Empty, StringResources.GetCachedString(1277164860) & sCodigoGerenacialNFe, String.Empty)) & StringResources.GetCachedString(1276641373), 0, String.Empty)

                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277164822), MsgBoxStyle.Information, String.Empty)

                If sCodigoGerenacialNFe <> String.Empty Then
                    GetVisualTextBox04().Text = sItens
                    GetVisualTextBox01().Text = CStr(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276743249), StringResources.GetCachedString(1277164881) & sCodigoGerenacialNFe & StringResources.GetCachedString(1276645316), False)))
                    If Val(GetVisualTextBox01().Text) <= 0 Then
                        GetVisualTextBox01().Text = CStr(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1277164881) & sCodigoGerenacialNFe & StringResources.GetCachedString(1276645316), False)))
                    End If
                    GetVisualTextBox05().Text = CStr(nSugestaoFornecedorNFe)
                End If

                LoadRecord()
                Exit Sub
            End If

            If Trim(sLogErros) <> String.Empty Then
                NORRARA.Geral.ExibeErros(sLogErros)
            End If
            If Not bVoltaGeracaoWS Then
                sLogErros = String.Empty
                sConteudoXML = NORRARA.Arquivos.LerArquivoTexto(sArquivo, True, Nothing, String.Empty, True)
                Dim sVET As New NfeGateway(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276893536)), String.Empty, String.Empty, String.Empty, 4, 4)

                Dim leituraIndexada As New InvoiceXmlReader.IndexedCallback(AddressOf FiscalNoteService.ReadTableInt)
                Dim leituraCampo As New InvoiceXmlReader.FieldCallback(AddressOf FiscalNoteService.ReadTableIntWithFallback)
                objNota = sVET.FetchResult(sConteudoXML, sLogErros, False, leituraIndexada, leituraCampo)

                GetVisualTextBox04().Text = objNota.Header.Number
                GetVisualTextBox01().Text = CStr(objNota.Sender.Code)
                OnNewCodeClick(GetNewButton(), New EventArgs())
                GetVisualTextBox05().Text = CStr(objNota.Header.Series)
                Application.DoEvents()

                If objNota.Header.Series > 0 Then

                    Dim bImportarLotes As Boolean = True
                    Dim sModelo As String = objNota.GetModelName()
                    Dim sTipoOperacao As String = If(objNota.IsModel57(), StringResources.GetCachedString(1277152749), StringResources.GetCachedString(1276954184))

                    If Not objNota.IsModel57() AndAlso Trim(NORRARA.Formatacao.So_Numeros(objNota.Receiver.TaxId, False)) = String.Empty OrElse objNota.IsModel57() AndAlso Trim(NORRARA.Formatacao.So_Numeros(objNota.Extras.Payer.TaxId, False)) = String.Empty Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277164194), MsgBoxStyle.Exclamation, String.Empty)
                        Exit Sub
                    End If

                    If NORRARA.Formatacao.So_Numeros(objNota.Sender.TaxId, False) = NORRARA.Formatacao.So_Numeros(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276679439)), False) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277164095), MsgBoxStyle.Exclamation, String.Empty)
                        Exit Sub
                    End If

                    If Not objNota.IsModel57() AndAlso Trim(NORRARA.Formatacao.So_Numeros(objNota.Receiver.TaxId, False)) <> AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276679439)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277164099) & objNota.Receiver.Name & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                        Exit Sub
                    End If

                    If objNota.IsModel57() AndAlso Trim(NORRARA.Formatacao.So_Numeros(objNota.Extras.Payer.TaxId, False)) <> AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276679439)) AndAlso Trim(NORRARA.Formatacao.So_Numeros(objNota.Extras.Recipient.TaxId, False)) <> AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276679439)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277164099) & objNota.Extras.Payer.Name & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                        Exit Sub
                    End If

                    If objNota.Sender.Code <= 0 Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277152599) & objNota.Sender.Name & StringResources.GetCachedString(1277151969) & sTipoOperacao & StringResources.GetCachedString(1276644595) & sModelo & StringResources.GetCachedString(1277151993), MsgBoxStyle.Exclamation, String.Empty)
                        Exit Sub
                    End If

                    If objNota.TransportInfo.CarrierCode <= 0 And Trim(objNota.TransportInfo.CarrierName) <> String.Empty And NORRARA.Formatacao.So_Numeros(objNota.TransportInfo.CarrierTaxId, False) <> NORRARA.Formatacao.So_Numeros(objNota.Sender.TaxId, False) Then
                        Select Case UCase(Trim(objNota.TransportInfo.CarrierName))
                            Case StringResources.GetCachedString(1277151951), StringResources.GetCachedString(1277151961)
                            Case Else
                                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277151787) & objNota.TransportInfo.CarrierName & If(Trim(objNota.TransportInfo.CarrierTaxId) = String.Empty, String.Empty, StringResources.GetCachedString(1277151809) & objNota.TransportInfo.CarrierTaxId) & StringResources.GetCachedString(1277151969) & sTipoOperacao & StringResources.GetCachedString(1276644595) & sModelo & StringResources.GetCachedString(1276641373), MsgBoxStyle.Exclamation, String.Empty)
                                Exit Sub
                        End Select
                    End If

                    If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276743249), StringResources.GetCachedString(1276870961) & objNota.Header.Number & StringResources.GetCachedString(1276870915) & objNota.Header.Series & StringResources.GetCachedString(1277052218) & objNota.Sender.Code, True, StringResources.GetCachedString(1276682617)) Then
                        If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277111908), StringResources.GetCachedString(1276743249), StringResources.GetCachedString(1276870961) & objNota.Header.Number & StringResources.GetCachedString(1276870915) & objNota.Header.Series & StringResources.GetCachedString(1277052218) & objNota.Sender.Code, False)) = 2 Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277164427), MsgBoxStyle.Exclamation, String.Empty)
                            Exit Sub
                        End If
                        If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277111908), StringResources.GetCachedString(1276743249), StringResources.GetCachedString(1276870961) & objNota.Header.Number & StringResources.GetCachedString(1276870915) & objNota.Header.Series & StringResources.GetCachedString(1277052218) & objNota.Sender.Code, False)) = 1 Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277164488), MsgBoxStyle.Exclamation, String.Empty)
                            Exit Sub
                        End If
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277164302), MsgBoxStyle.Information, String.Empty)
                        Exit Sub
                    End If

                    Dim cod_arqs As New List(Of String)

                    For I = 0 To objNota.ItemCount - 1

                        sCodigo = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276684478), StringResources.GetCachedString(1276645091), StringResources.GetCachedString(1276826823) & Replace(objNota.Entries(I).Info.Number, "'", "''") & StringResources.GetCachedString(1276645067) & Val(objNota.Sender.Code), False))
                        If sCodigo = String.Empty Then
                            If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276826823) & Replace(objNota.Entries(I).Info.Number, "'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                                sCodigo = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276826823) & Replace(objNota.Entries(I).Info.Number, "'", "''") & StringResources.GetCachedString(1276645316), False)
                            ElseIf AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Replace(objNota.Entries(I).Info.Number, "'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                                sCodigo = objNota.Entries(I).Info.Number
                            End If
                        End If

                        If sCodigo = String.Empty Then
                            cod_arqs.Add(NORRARA.Formatacao.ImpEsp(objNota.Entries(I).Info.Number, 13, 0, 2) & StringResources.GetCachedString(1277152209) & NORRARA.Formatacao.ImpEsp(objNota.Entries(I).Info.Ncm, 60, 0, 2) & StringResources.GetCachedString(1277152209) & objNota.Entries(I).Info.Name & If(Trim(objNota.Entries(I).Info.FullDescription) = String.Empty, String.Empty, StringResources.GetCachedString(1277152223) & objNota.Entries(I).Info.FullDescription & StringResources.GetCachedString(1276644587)))
                        End If
                    Next

                    Dim frmCursor As Form
                    If cod_arqs.Count > 0 Then
                        If NORRARA.Geral.MsgBox_Pergunta(StringResources.GetCachedString(1277152041) & cod_arqs.Count & StringResources.GetCachedString(1277152060) & If(cod_arqs.Count <= 1, StringResources.GetCachedString(1276901580), StringResources.GetCachedString(1277152011)) & StringResources.GetCachedString(1277152016), MsgBoxStyle.OkOnly, String.Empty) Then
                            C_ARQS = CShort(FreeFile())
                            sCodigo = NORRARA.Arquivos.RetornaNovoArquivoTemp(StringResources.GetCachedString(1277151662), StringResources.GetCachedString(1276651383), False, String.Empty)
                            FileOpen(C_ARQS, sCodigo, OpenMode.Output)
                            PrintLine(C_ARQS, StringResources.GetCachedString(1277164379))
                            PrintLine(C_ARQS, StringResources.GetCachedString(1277151741) & objNota.Header.Number & StringResources.GetCachedString(1277151693) & objNota.Header.Series & StringResources.GetCachedString(1276644207))
                            PrintLine(C_ARQS, StringResources.GetCachedString(1277151520) & objNota.Header.Authorization.AccessKey & StringResources.GetCachedString(1277151536) & objNota.GetModelName() & StringResources.GetCachedString(1276644207))
                            PrintLine(C_ARQS, StringResources.GetCachedString(1277163745) & objNota.Sender.Name & StringResources.GetCachedString(1277151591) & objNota.Sender.TaxId & StringResources.GetCachedString(1276644207))
                            PrintLine(C_ARQS, New String("-"c, 100))
                            PrintLine(C_ARQS, StringResources.GetCachedString(1277151604))
                            PrintLine(C_ARQS, New String("-"c, 100))
                            For I = 0 To cod_arqs.Count - 1
                                PrintLine(C_ARQS, NORRARA.Formatacao.FormatEx(CStr(I + 1), StringResources.GetCachedString(1277154968), False, True, False, False) & StringResources.GetCachedString(1277152209) & cod_arqs(I))
                            Next
                            FileClose(C_ARQS)
                            Application.DoEvents()
                            NORRARA.Geral.ExecutarCMD(sCodigo, String.Empty, False, True)
                            frmCursor = Nothing
                            NORRARA.Visual.Forms.Cursor(Nothing, frmCursor)
                            Me.Enabled = True
                            Exit Sub
                        End If
                    End If
                    cod_arqs = Nothing

                    GetVisualTextBox04().Text = objNota.Header.Number
                    GetVisualTextBox01().Text = CStr(objNota.Sender.Code)
                    OnNewCodeClick(GetNewButton(), New EventArgs())
                    GetVisualTextBox05().Text = CStr(objNota.Header.Series)
                    Application.DoEvents()

                    'DADOS DO EMITENTE
                    GetInputTextBox3().Text = NORRARA.Enderecos.MontaEndereco(objNota.Sender.Address.Street, objNota.Sender.Address.Number, objNota.Sender.Address.Complement, StringResources.GetCachedString(1276647805))
                    GetInputTextBox5().Text = objNota.Sender.Address.District
                    GetInputTextBox7().Text = objNota.Sender.Address.City
                    GetInputTextBox8().Text = objNota.Sender.Address.State
                    GetInputTextBox4().Text = objNota.Sender.Address.ZipCode
                    GetInputTextBox2().Text = objNota.Sender.Address.Phone
                    GetInputTextBox12().Tag = NORRARA.Enderecos.ProcessaSiglaPais(objNota.Sender.Address.CountryCode)
                    GetInputTextBox12().Text = AppSession.Session.FieldValues.GetCountries().GetName(CStr(GetInputTextBox12().Tag))
                    GetInputTextBox9().Text = objNota.Sender.StateRegistration
                    GetInputTextBox10().Text = objNota.Sender.TaxId
                    GetTextBox02().Text = objNota.Sender.Name
                    GetActiveCheckBox2().Checked = objNota.Sender.IsActive
                    LoadRecord()
                    Application.DoEvents()

                    GetDatePicker01().Value = objNota.Header.IssueDate
                    dDesconto = Math.Round(NORRARA.Numeros.CalculaBasePercentual(objNota.Totals.ProductsTotal + objNota.Totals.Discount, objNota.Totals.Discount), 4)

                    GetGrid01().AutoRedraw = False
                    Me.Enabled = False
                    frmCursor = Nothing
                    NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, frmCursor)

                    Dim sCodigoRelacionado As String
                    Dim bLoteExiste As Boolean
                    If objNota.ItemCount > 0 Then
                        sCFOPs = Trim(objNota.Entries(0).Info.CFOP)
                        If sCFOPs.Length = 0 AndAlso objNota.GetModelKind() = DocumentKind2.Sale Then
                            If Trim(objNota.Sender.Address.City).ToUpper() = Trim(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276650656))).ToUpper() Then
                                sCFOPs = StringResources.GetCachedString(1277119019)
                            Else
                                sCFOPs = StringResources.GetCachedString(1277119030)
                            End If
                        End If

                        GetVisualTextBox03().Text = sCFOPs

                        Me.Enabled = False
                        frmCursor = Nothing
                        NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, frmCursor)

                        IsDirty = True

                        For I = 0 To objNota.ItemCount - 1
                            linha = GetGrid01().AddRow()

                            If Trim(objNota.Entries(I).Info.CFOP).Length > 0 AndAlso sCFOPs <> objNota.Entries(I).Info.CFOP Then
                                GetGrid01().SetValue(linha, 1, CShort(1))
                                ProcessRowChange(linha, 1, False)
                                GetGrid01().SetValue(linha, 2, objNota.Entries(I).Info.CFOP)
                                ProcessRowChange(linha, 2, False)
                                sCFOPs = objNota.Entries(I).Info.CFOP
                                linha = GetGrid01().AddRow()
                            End If

                            GetGrid01().SetValue(linha, 1, CShort(0))
                            ProcessRowChange(linha, 1, False)

                            sCodigo = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276684478), StringResources.GetCachedString(1276645091), StringResources.GetCachedString(1276826823) & Replace(objNota.Entries(I).Info.Number, "'", "''") & StringResources.GetCachedString(1276645067) & Val(objNota.Sender.Code), False)
                            If Trim(sCodigo) <> String.Empty Then
                                GetGrid01().SetValue(linha, 2, sCodigo)
                            ElseIf AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276826823) & Replace(objNota.Entries(I).Info.Number, "'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                                GetGrid01().SetValue(linha, 2, AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276826823) & Replace(objNota.Entries(I).Info.Number, "'", "''") & StringResources.GetCachedString(1276645316), False))
                            ElseIf AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Replace(objNota.Entries(I).Info.Number, "'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                                GetGrid01().SetValue(linha, 2, objNota.Entries(I).Info.Number)
                            ElseIf objNota.Entries(I).Taxes.TotalTax > 0.01 Then
                                GetGrid01().SetValue(linha, 2, StringResources.GetCachedString(1277117206))
                            Else
                                GetGrid01().SetValue(linha, 2, StringResources.GetCachedString(1277117186))
                            End If

                            ProcessRowChange(linha, 2, False)
                            GetGrid01().SetValue(linha, 4, objNota.Entries(I).Info.Ncm)
                            If Len(objNota.Entries(I).Info.Name) > 3 Then
                                sCodigoRelacionado = AccountingRules.GetRelatedCodes(objNota.Entries(I).Info.Name, String.Empty)(0)
                                If objNota.Entries(I).Info.Name <> sCodigoRelacionado Then
                                    objNota.Entries(I).Info.Name = sCodigoRelacionado
                                End If
                            End If
                            GetGrid01().SetValue(linha, 6, objNota.Entries(I).Info.Name)
                            GetGrid01().SetValue(linha, 11, objNota.Entries(I).Info.Source)
                            GetGrid01().SetValue(linha, 8, objNota.Entries(I).Info.UnitValue)
                            GetGrid01().SetValue(linha, 7, objNota.Entries(I).Info.Quantity)
                            GetGrid01().SetValue(linha, 9, objNota.Entries(I).Info.Discount)
                            GetGrid01().SetValue(linha, 5, objNota.Entries(I).Info.FullDescription)
                            GetGrid01().SetValue(linha, 30, objNota.Entries(I).Taxes.PisCst)
                            GetGrid01().SetValue(linha, 31, objNota.Entries(I).Taxes.CofinsCst)
                            GetGrid01().SetValue(linha, 28, objNota.Entries(I).Taxes.IpiCst)
                            GetGrid01().SetValue(linha, 16, CInt(objNota.Entries(I).Taxes.Origin) & objNota.Entries(I).Taxes.IcmsCst)
                            GetGrid01().SetValue(linha, 17, FiscalItemRules.GetCodeDescription(CType(CInt(Val(objNota.Entries(I).Taxes.IcmsCst)), DocumentCode)))
                            GetGrid01().SetValue(linha, 19, objNota.Entries(I).Taxes.IcmsBase)
                            GetGrid01().SetValue(linha, 22, objNota.Entries(I).Taxes.IcmsAmount)
                            GetGrid01().SetValue(linha, 18, objNota.Entries(I).Taxes.IpiBase)
                            GetGrid01().SetValue(linha, 20, objNota.Entries(I).Taxes.IpiAmount)
                            GetGrid01().SetValue(linha, 25, objNota.Entries(I).Taxes.PisBase)
                            GetGrid01().SetValue(linha, 26, objNota.Entries(I).Taxes.CofinsBase)
                            GetGrid01().SetValue(linha, 24, objNota.Entries(I).Taxes.PisAmount)
                            GetGrid01().SetValue(linha, 23, objNota.Entries(I).Taxes.CofinsAmount)
                            GetGrid01().SetValue(linha, 36, objNota.Entries(I).Taxes.StBase)
                            GetGrid01().SetValue(linha, 35, objNota.Entries(I).Taxes.StAmount)
                            GetGrid01().SetValue(linha, 38, objNota.Entries(I).Taxes.FcpAmount)
                            GetGrid01().SetValue(linha, 37, objNota.Entries(I).Taxes.IcmsRate)
                            GetGrid01().SetValue(linha, 33, objNota.Entries(I).Taxes.IpiRate)
                            GetGrid01().SetValue(linha, 34, objNota.Entries(I).Taxes.TotalTax)
                            GetGrid01().SetValue(linha, 10, dDesconto)

                            With objNota.Entries(I).Info
                                If bImportarLotes AndAlso .LotNumber <> String.Empty AndAlso .LotQuantity > 0 Then
                                    Dim bExigeLoteCadastrado As Boolean = Val(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1277155047), StringResources.GetCachedString(1277155052))) = 1
                                    bLoteExiste = AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276753956), StringResources.GetCachedString(1276823411) & Val(.LotNumber), True, StringResources.GetCachedString(1276682617))
                                    If Not bExigeLoteCadastrado OrElse bLoteExiste Then
                                        GetGrid01().SetValue(linha, 14, .LotNumber & StringResources.GetCachedString(1276841046) & .LotQuantity)
                                    End If
                                End If
                            End With
                        Next
                    End If

                    'PRODUTOS E DOCUMENTOS REFERENCIADOS
                    GetReferenceGrid().ClearRows()
                    If objNota.Header.Products IsNot Nothing AndAlso objNota.Header.Products.Length > 0 Then
                        For Each produto As Object In objNota.Header.Products
                            Dim lin As Integer = GetReferenceGrid().AddRow()
                            GetReferenceGrid().TextMatrix(lin, 3) = Trim(produto.Code)
                            GetReferenceGrid().TextMatrix(lin, 0) = Trim(produto.Lot)
                            GetReferenceGrid().TextMatrix(lin, 1) = Trim(produto.Unit)
                            GetReferenceGrid().TextMatrix(lin, 2) = CStr(produto.Quantity)
                        Next
                    End If

                    If objNota.Extras.References IsNot Nothing AndAlso objNota.Extras.References.Length > 0 Then
                        For Each referencia As Object In objNota.Extras.References
                            Dim lin As Integer = GetReferenceGrid().AddRow()
                            GetReferenceGrid().TextMatrix(lin, 3) = Trim(referencia.Model)
                            GetReferenceGrid().TextMatrix(lin, 0) = Trim(referencia.AccessKey)
                            GetReferenceGrid().TextMatrix(lin, 1) = Trim(referencia.Protocol)
                            GetReferenceGrid().TextMatrix(lin, 2) = CStr(referencia.Sequence)
                        Next
                    End If

                    IsDirty = False
                    GetGrid01().AutoRedraw = True
                    frmCursor = Nothing
                    NORRARA.Visual.Forms.Cursor(Nothing, frmCursor)
                    Me.Enabled = True

                    GetOnlyOpenCheckBox().Checked = False

                    'TRANSPORTADORA
                    GetVisualTextBox08().Text = CStr(objNota.TransportInfo.CarrierCode)
                    GetCarrierNameTextBox().Text = objNota.TransportInfo.CarrierName
                    GetTextBox22().Text = objNota.TransportInfo.CarrierAddress
                    GetTextBox21().Text = objNota.TransportInfo.CarrierCity
                    GetTextBox20().Text = objNota.TransportInfo.CarrierState
                    GetTextBox18().Text = objNota.TransportInfo.CarrierRegistration
                    GetTextBox08().Text = objNota.TransportInfo.CarrierTaxId
                    GetVehiclePlateTextBox().Text = objNota.TransportInfo.VehiclePlate
                    GetVehicleStateTextBox().Text = objNota.TransportInfo.VehicleState
                    GetTextBox15().Text = objNota.TransportInfo.Brand
                    GetSpeciesTextBox().Text = objNota.TransportInfo.Species
                    GetVolumesTextBox().Text = CStr(objNota.TransportInfo.Volumes)
                    GetNumberingTextBox().Text = objNota.TransportInfo.Numbering

                    Dim cbxModalidadeFrete As ComboBox = GetFreightModeCombo()
                    Dim index As Integer = NORRARA.Visual.Forms.LocalizaItemCombo(cbxModalidadeFrete, CStr(CInt(objNota.TransportInfo.FreightMode)), True, True, -1)
                    SetFreightModeCombo(cbxModalidadeFrete)
                    cbxModalidadeFrete.SelectedIndex = index

                    GetTextBox12().Text = CStr(objNota.TransportInfo.GrossWeight)
                    GetNetWeightTextBox().Text = CStr(objNota.TransportInfo.NetWeight)

                    'TOTAIS DA NOTA FISCAL
                    GetDelayedSearchInput().Text = CStr(objNota.Totals.Freight)
                    GetDelayedFilterInput().Text = CStr(objNota.Totals.Insurance)
                    GetDelayedCodeInput().Text = CStr(objNota.Totals.OtherExpenses)
                    GetExtraInputOne().Text = CStr(objNota.Totals.IcmsTotals.Amount)
                    GetIpiBaseTextBox().Text = CStr(objNota.Totals.IpiTotals.Base)
                    GetNotesInput().Text = CStr(objNota.Totals.IpiTotals.Amount)
                    GetValueInput().Text = CStr(objNota.Totals.IpiTotals.Other)
                    GetExtraInputThree().Text = CStr(objNota.Totals.StTotals.Base)
                    GetExtraInputFive().Text = CStr(objNota.Totals.StTotals.Amount)
                    GetExtraInputTwo().Text = CStr(objNota.Totals.StTotals.Retained)
                    GetExtraInputFour().Text = CStr(objNota.Totals.StTotals.Fcp)
                    If objNota.Totals.StTotals.Total > 0 Then
                        GetStTotalTextBox().Text = CStr(objNota.Totals.StTotals.Total)
                    Else
                        GetStTotalTextBox().Text = CStr(objNota.Totals.ProductsTotal)
                    End If
                    GetFilterInput().Text = String.Empty
                    GetExtraInputSix().Text = CStr(objNota.Totals.InvoiceTotal)

                    'DADOS DA FATURA E VENCIMENTOS
                    GetNameInput().Text = objNota.PaymentSummary.Bill.Number
                    GetExtraTextSeven().Text = CStr(objNota.PaymentSummary.Bill.Amount)
                    GetStatusCombo().SelectedIndex = 0
                    RefreshIfVisible(GetStatusCombo(), New EventArgs())
                    GetPaymentNoteTextBox().Text = String.Empty

                    Dim cbxParcelas As ComboBox = GetTypeCombo()
                    index = NORRARA.Visual.Forms.LocalizaItemCombo(cbxParcelas, CStr(CInt(objNota.PaymentSummary.InstallmentCount)), True, True, -1)
                    SetTypeCombo(cbxParcelas)
                    cbxParcelas.SelectedIndex = index

                    GenerateRows(GetTypeCombo(), New EventArgs())
                    Application.DoEvents()

                    If objNota.PaymentSummary.InstallmentCount > 0 Then
                        For I = 0 To objNota.PaymentSummary.InstallmentCount - 1
                            linha = I
                            GetResultGrid().SetValue(linha, 0, objNota.PaymentSummary.Installments(I).DueDate)
                            UpdateGridRow(linha, 0, False)
                            GetResultGrid().SetValue(linha, 3, objNota.PaymentSummary.Installments(I).Amount)
                            UpdateGridRow(linha, 3, False)

                            If Not String.IsNullOrWhiteSpace(objNota.PaymentSummary.Bill.Number) AndAlso Not String.IsNullOrWhiteSpace(objNota.PaymentSummary.Installments(I).Number) AndAlso Not NORRARA.Texto.FindStr(objNota.PaymentSummary.Installments(I).Number, objNota.PaymentSummary.Bill.Number, True) Then
                                Dim numeroParcela As Long = NORRARA.Numeros.ValBigInt(objNota.PaymentSummary.Installments(I).Number)
                                GetResultGrid().SetValue(linha, 4, objNota.PaymentSummary.Bill.Number & StringResources.GetCachedString(1276641573) & numeroParcela)
                            Else
                                GetResultGrid().SetValue(linha, 4, objNota.PaymentSummary.Installments(I).Number)
                            End If
                        Next
                    End If

                    'DADOS DA AUTORIZAÇÃO
                    GetAuthorizationStatusTextBox().Text = objNota.Header.Authorization.Status
                    GetProtocolTextBox().Text = If(Trim(objNota.Header.Authorization.Protocolo) = String.Empty, String.Empty, StringResources.GetCachedString(1277155017) & objNota.Header.Authorization.Protocolo & StringResources.GetCachedString(1276644135)) & If(Trim(objNota.Header.Authorization.ProtocolDate) = String.Empty, String.Empty, StringResources.GetCachedString(1277154862) & NORRARA.Formatacao.Formata_Data(objNota.Header.Authorization.ProtocolDate, 3, False) & StringResources.GetCachedString(1276644135)) & objNota.Header.Authorization.QueryUrl

                    RecordService.Clear()
                    RecordService.DocumentNumber = objNota.Header.Number
                    RecordService.DocumentSeries = objNota.Header.Series
                    RecordService.SenderTaxId = objNota.Sender.TaxId
                    RecordService.AccessKey = objNota.Header.Authorization.AccessKey
                    RecordService.XmlText = sConteudoXML
                    RecordService.XmlFileName = NORRARA.Arquivos.RetornaNomeArquivo(sArquivo, True)
                    If objNota.LastEvent.Sequencial > 0 Then
                        RecordService.EventXmlText = sConteudoXML
                    End If
                    RecordService.AttachmentText = String.Empty
                    RecordService.ErrorList = String.Empty
                    RecordService.OnlyCancelled = False
                    RecordService.Processed = False

                    If objNota.Header.ModelCode = 57 Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277163713), MsgBoxStyle.Information, String.Empty)
                    Else
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277163638), MsgBoxStyle.Information, String.Empty)
                    End If
                Else
                    If sLogErros <> String.Empty Then
                        NORRARA.Geral.ExibeErros(sLogErros)
                    End If
                End If
            End If
        End If
    End Sub
End Class
