Imports NORRARA

Partial Public NotInheritable Class ItemSelectionForm
    Inherits System.Windows.Forms.Form

    Private Sub SaveRecord(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646449), StringResources.GetCachedString(1276644140), DialogMode.Edit, True, String.Empty, False) Then
            IsReadOnly = False
            Dim i As Integer
            Dim k As Integer
            Dim p As Integer
            Dim Vencimentos As Object
            Dim ValoresParcelas As Object
            Dim CodOperacao As String
            Dim SeqOperacao As Short
            Dim CodItem As String
            Dim CodItemLinha As String
            Dim Partes As Object
            Dim Suspenso As Boolean
            Dim Campos As Object
            Dim ValoresCampos As Object
            Dim TipoItem As Integer
            Dim TipoProduto As Integer
            Dim MesmoPais As Boolean
            Dim PaisDiferente As Boolean
            Dim ItemEspecial As Boolean
            Dim UnidadeCadastro As String
            Dim UnidadeLinha As String
            Dim Quantidade As Double
            Dim UsaPrimeiraTabela As Boolean
            Dim Lotes As String
            Dim RepEspecial As Boolean
            Dim PermiteTipoA As Boolean
            Dim PermiteTipoB As Boolean
            Dim ExigeLote As Boolean
            Dim ExigeCodigo As Boolean
            Dim Pais As String
            Dim MsgErro As String
            Dim CustoUnitario As Double
            Dim ValorResumo As Double
            Dim PercentualLinha As Double
            Dim MsgErroAcesso As String
            Dim SegundaTabela As Boolean
            Dim Confirmar As Boolean = True
            Dim Chaves() As String = {StringResources.GetCachedString(1276823421)}
            If FormStateHelpers.ValidateRequiredFields(Chaves, New NORRARA.Visual.TextBox() {VisualTextBox05}, True) Then
                If Val(VisualTextBox05.Text) <= 0 Then
                    Geral.MsgBox(StringResources.GetCachedString(1276823372), MsgBoxStyle.Exclamation, String.Empty)
                    Visual.Forms.Foco(VisualTextBox05, True, True)
                    Exit Sub
                End If
                '. Itens do pedido
                If Grid01.Rows <= 0 Then
                    Geral.MsgBox(StringResources.GetCachedString(1277113601), MsgBoxStyle.Exclamation, String.Empty)
                    Visual.Forms.Foco(Grid01, True, True)
                    Exit Sub
                End If
                '. Cliente
                If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276730715), StringResources.GetCachedString(1276648071) & EscapeSqlText(VisualTextBox04.Text) & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                    Geral.MsgBox(StringResources.GetCachedString(1277113911), MsgBoxStyle.Exclamation, String.Empty)
                    Visual.Forms.Foco(VisualTextBox04, True, True)
                    Exit Sub
                End If
                '. Representante
                If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(VisualTextBox01.Text), True, StringResources.GetCachedString(1276682617)) Then
                    Geral.MsgBox(StringResources.GetCachedString(1277159134), MsgBoxStyle.Exclamation, String.Empty)
                    Visual.Forms.Foco(VisualTextBox01, True, True)
                    Exit Sub
                End If
                If Not AccountingRules.IsFlagMissing(CInt(Val(VisualTextBox01.Text)), StringResources.GetCachedString(1276829666), StringResources.GetCachedString(1277113943), False, False) Then
                    Geral.MsgBox(StringResources.GetCachedString(1277158913), MsgBoxStyle.Exclamation, String.Empty)
                    Visual.Forms.Foco(VisualTextBox01, True, True)
                    Exit Sub
                End If
                If GroupBox9.Visible Then
                    Geral.MsgBox(StringResources.GetCachedString(1277112745), MsgBoxStyle.Exclamation, String.Empty)
                    Exit Sub
                End If
                If Val(txtCodSup.Text) <> 0 AndAlso Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276698553), StringResources.GetCachedString(1276644309) & Val(txtCodSup.Text), True, StringResources.GetCachedString(1276682617)) Then
                    Geral.MsgBox(StringResources.GetCachedString(1277112829), MsgBoxStyle.Exclamation, String.Empty)
                    Visual.Forms.Foco(txtCodSup, True, True)
                    Exit Sub
                End If
                If Val(VisualTextBox07.Text) <> 0 AndAlso Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276676040), StringResources.GetCachedString(1276644309) & Val(VisualTextBox07.Text), True, StringResources.GetCachedString(1276682617)) Then
                    Geral.MsgBox(StringResources.GetCachedString(1276825162), MsgBoxStyle.Exclamation, String.Empty)
                    Visual.Forms.Foco(VisualTextBox07, True, True)
                    Exit Sub
                End If
                ' Midia
                Dim CodMidia As Integer = CInt(Val(VisualTextBox08.Text))
                Dim MidiaOculta As Boolean = False
                Dim MidiaChecaCadastro As Boolean = True
                Dim MidiaEstado As TriState = TriState.UseDefault
                If Not AccountingRules.ValidateRecordWithKind(CodMidia, MidiaOculta, MidiaChecaCadastro, MidiaEstado, StringResources.GetCachedString(1277115851), FiscalTextWriter.ModalityKind.None, OutputKind.Message) Then
                    Visual.Forms.Foco(VisualTextBox08, True, True)
                    Exit Sub
                End If
                '. Percentual de Comissão do representante não pode exceder 100%
                If Numeros.ValEx(FilterInput.Text, Numeros.TiposNumerosValEx.Padrao) > 100 Then
                    Geral.MsgBox(StringResources.GetCachedString(1277158981), MsgBoxStyle.Exclamation, String.Empty)
                    MainTabControl.SelectedTab = DataTab
                    Visual.Forms.Foco(FilterInput, True, True)
                    Exit Sub
                End If
                If CBool(AccountingRules.IsFeatureEnabled2()) Then
                    ExigeCodigo = False
                    For i = 0 To Grid01.Rows - 1
                        If Val(Grid01.TextMatrix(i, 1)) = 0 AndAlso AccountingRules.IsActiveRecord(Grid01.TextMatrix(i, 2)) Then
                            ExigeCodigo = True
                            Exit For
                        End If
                    Next
                    If ExigeCodigo Then
                        If Val(RequiredCodeInput.Text) <= 0 Then
                            Geral.MsgBox(StringResources.GetCachedString(1277116236) & RequiredCodeLabel.Text & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                            Visual.Forms.Foco(RequiredCodeInput, True, True)
                            Exit Sub
                        End If
                        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276646155), StringResources.GetCachedString(1277005263) & Val(RequiredCodeInput.Text), True, StringResources.GetCachedString(1276682617)) Then
                            Geral.MsgBox(StringResources.GetCachedString(1277016820), MsgBoxStyle.Exclamation, String.Empty)
                            Visual.Forms.Foco(RequiredCodeInput, True, True)
                            Exit Sub
                        End If
                        If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277016626), StringResources.GetCachedString(1276646155), StringResources.GetCachedString(1277005263) & Val(RequiredCodeInput.Text), False)) = 1 Then
                            Geral.MsgBox(StringResources.GetCachedString(1277016636), MsgBoxStyle.Exclamation, String.Empty)
                            Visual.Forms.Foco(RequiredCodeInput, True, True)
                            Exit Sub
                        End If
                    End If
                End If

                Dim VlrDesc1 As Double = 0
                Dim Forma_Desc As Double = Val(StatusCombo.Text)

                Select Case Forma_Desc
                    Case 5
                        VlrDesc1 = GetDistributedDiscount()
                        If ReportHelper.FormatTwoDecimals(CStr(VlrDesc1), String.Empty) <> ReportHelper.FormatTwoDecimals(CStr(SumAmounts()), String.Empty) And Not (Val(TypeCombo.Text) = 0) Then
                            Geral.MsgBox(StringResources.GetCachedString(1277116991) & ReportHelper.FormatTwoDecimals(CStr(SumAmounts()), String.Empty) & StringResources.GetCachedString(1277159399) & ReportHelper.FormatTwoDecimals(CStr(VlrDesc1), String.Empty) & StringResources.GetCachedString(1276873227), MsgBoxStyle.Information, String.Empty)
                        End If
                    Case 4
                        VlrDesc1 = GetManualDiscount()
                        If ReportHelper.FormatTwoDecimals(CStr(VlrDesc1), String.Empty) <> ReportHelper.FormatTwoDecimals(CStr(SumAmounts()), String.Empty) And Not (Val(TypeCombo.Text) = 0) Then
                            Geral.MsgBox(StringResources.GetCachedString(1277116991) & ReportHelper.FormatTwoDecimals(CStr(SumAmounts()), String.Empty) & StringResources.GetCachedString(1277159219) & ReportHelper.FormatTwoDecimals(CStr(VlrDesc1), String.Empty) & StringResources.GetCachedString(1276873227), MsgBoxStyle.Information, String.Empty)
                        End If
                    Case 3
                        VlrDesc1 = Numeros.ValEx(NotesInput.Text, Numeros.TiposNumerosValEx.Padrao) + Numeros.ValEx(TextBox8AB.Text, Numeros.TiposNumerosValEx.Padrao)
                        If ReportHelper.FormatTwoDecimals(CStr(VlrDesc1), String.Empty) <> ReportHelper.FormatTwoDecimals(CStr(SumAmounts()), String.Empty) And Not (Val(TypeCombo.Text) = 0) Then
                            Geral.MsgBox(StringResources.GetCachedString(1277116991) & ReportHelper.FormatTwoDecimals(CStr(SumAmounts()), String.Empty) & StringResources.GetCachedString(1277159294) & ReportHelper.FormatTwoDecimals(CStr(VlrDesc1), String.Empty) & StringResources.GetCachedString(1276873227), MsgBoxStyle.Information, String.Empty)
                        End If
                    Case 2
                        VlrDesc1 = Numeros.ValEx(NotesInput.Text, Numeros.TiposNumerosValEx.Padrao)
                        If ReportHelper.FormatTwoDecimals(CStr(VlrDesc1), String.Empty) <> ReportHelper.FormatTwoDecimals(CStr(SumAmounts()), String.Empty) And Not (Val(TypeCombo.Text) = 0) Then
                            Geral.MsgBox(StringResources.GetCachedString(1277116991) & ReportHelper.FormatTwoDecimals(CStr(SumAmounts()), String.Empty) & StringResources.GetCachedString(1277158547) & ReportHelper.FormatTwoDecimals(CStr(VlrDesc1), String.Empty) & StringResources.GetCachedString(1276873227), MsgBoxStyle.Information, String.Empty)
                        End If
                    Case 1
                        VlrDesc1 = Numeros.ValEx(TextBox8AB.Text, Numeros.TiposNumerosValEx.Padrao)
                        If ReportHelper.FormatTwoDecimals(CStr(VlrDesc1), String.Empty) <> ReportHelper.FormatTwoDecimals(CStr(SumAmounts()), String.Empty) And Not (Val(TypeCombo.Text) = 0) Then
                            Geral.MsgBox(StringResources.GetCachedString(1277116991) & ReportHelper.FormatTwoDecimals(CStr(SumAmounts()), String.Empty) & StringResources.GetCachedString(1277158614) & ReportHelper.FormatTwoDecimals(CStr(VlrDesc1), String.Empty) & StringResources.GetCachedString(1276873227), MsgBoxStyle.Information, String.Empty)
                        End If
                    Case Else
                        VlrDesc1 = Numeros.ValEx(ExtraInputSix.Text, Numeros.TiposNumerosValEx.Padrao)
                        If ReportHelper.FormatTwoDecimals(CStr(VlrDesc1), String.Empty) <> ReportHelper.FormatTwoDecimals(CStr(SumAmounts()), String.Empty) And Not (Val(TypeCombo.Text) = 0) Then
                            Geral.MsgBox(StringResources.GetCachedString(1277116991) & ReportHelper.FormatTwoDecimals(CStr(SumAmounts()), String.Empty) & StringResources.GetCachedString(1277158421) & ReportHelper.FormatTwoDecimals(CStr(VlrDesc1), String.Empty) & StringResources.GetCachedString(1276873227), MsgBoxStyle.Information, String.Empty)
                        End If
                End Select

                ' Grade de itens
                If ValidateGridRows(True) Then
                    RepEspecial = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276682126), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(VisualTextBox01.Text), False)) = 1
                    PaisDiferente = False
                    Pais = UCase(Trim(InputTextBox7.Text))
                    If Pais = UCase(Trim(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276647743)))) OrElse Pais = String.Empty Then
                        MesmoPais = True
                    Else
                        MesmoPais = False
                        PaisDiferente = Enderecos.ProcessaSiglaPais(CStr(InputTextBox12.Tag)) <> StringResources.GetCachedString(1276939086)
                    End If
                    i = CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276979188), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & VisualTextBox03.Text & StringResources.GetCachedString(1277086302) & Val(VisualTextBox02.Text), False)))
                    PermiteTipoA = i = 2 Or i = 0
                    PermiteTipoB = i = 1 Or i = 0
                    CodOperacao = VisualTextBox03.Text
                    SeqOperacao = CShort(Val(VisualTextBox02.Text))
                    ExigeLote = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086503), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & VisualTextBox03.Text & StringResources.GetCachedString(1277086302) & Val(VisualTextBox02.Text), False)) = 1
                    ItemEspecial = False
                    For i = 0 To Grid01.Rows - 1
                        If Val(Grid01.TextMatrix(i, 1)) = 1 Then
                            If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & Grid01.TextMatrix(i, 2) & StringResources.GetCachedString(1276979104), True, StringResources.GetCachedString(1276682617)) Then
                                Geral.MsgBox(StringResources.GetCachedString(1277117363) & (i + 1) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                                Grid01.Row = i
                                MainTabControl.SelectedTab = TabPage01
                                Grid01.Col = 2
                                Visual.Forms.Foco(Grid01, True, True)
                                Exit Sub
                            End If
                            k = CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276979188), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & Grid01.TextMatrix(i, 2) & StringResources.GetCachedString(1276979104), False)))
                            PermiteTipoA = k = 2 Or k = 0
                            PermiteTipoB = k = 1 Or k = 0
                            CodOperacao = Grid01.TextMatrix(i, 2)
                            SeqOperacao = 0
                            ExigeLote = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086503), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & Grid01.TextMatrix(i, 2) & StringResources.GetCachedString(1276979104), False)) = 1
                        ElseIf Val(Grid01.TextMatrix(i, 1)) = 0 Then
                            If Grid01.TextMatrix(i, 2) <> StringResources.GetCachedString(1277117186) And Grid01.TextMatrix(i, 2) <> StringResources.GetCachedString(1277117206) Then
                                If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Grid01.TextMatrix(i, 2) & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                                    Geral.MsgBox(StringResources.GetCachedString(1277117290) & (i + 1) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                                    Grid01.Row = i
                                    MainTabControl.SelectedTab = TabPage01
                                    Grid01.Col = 2
                                    Visual.Forms.Foco(Grid01, True, True)
                                    Exit Sub
                                End If
                                If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276950367), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Grid01.TextMatrix(i, 2) & StringResources.GetCachedString(1276645316), False)) = 1 Then
                                    Geral.MsgBox(StringResources.GetCachedString(1277116578) & (i + 1) & StringResources.GetCachedString(1277116553), MsgBoxStyle.Exclamation, String.Empty)
                                    Grid01.Row = i
                                    MainTabControl.SelectedTab = TabPage01
                                    Grid01.Col = 2
                                    Visual.Forms.Foco(Grid01, True, True)
                                    Exit Sub
                                End If
                                If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276950367), StringResources.GetCachedString(1276645091), StringResources.GetCachedString(1277005198) & Val(VisualTextBox01.Text) & StringResources.GetCachedString(1276857679) & Grid01.TextMatrix(i, 2) & StringResources.GetCachedString(1276645316), False)) = 1 Then
                                    Geral.MsgBox(StringResources.GetCachedString(1277116578) & (i + 1) & StringResources.GetCachedString(1277116656), MsgBoxStyle.Exclamation, String.Empty)
                                    Grid01.Row = i
                                    MainTabControl.SelectedTab = TabPage01
                                    Grid01.Col = 2
                                    Visual.Forms.Foco(Grid01, True, True)
                                    Exit Sub
                                End If
                                If ExigeLote AndAlso Trim(Grid01.TextMatrix(i, 14)) = String.Empty Then
                                    Geral.MsgBox(StringResources.GetCachedString(1277158491) & (i + 1) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                                    Grid01.Row = i
                                    MainTabControl.SelectedTab = TabPage01
                                    Grid01.Col = 14
                                    Visual.Forms.Foco(Grid01, True, True)
                                    Exit Sub
                                End If
                            End If
                            If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685091), StringResources.GetCachedString(1276648071) & Trim(Grid01.TextMatrix(i, 6)) & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                                Geral.MsgBox(StringResources.GetCachedString(1277158801) & i & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                                Grid01.Row = i
                                MainTabControl.SelectedTab = TabPage01
                                Grid01.Col = 6
                                Visual.Forms.Foco(Grid01, True, True)
                                Exit Sub
                            End If
                            If Trim(Grid01.TextMatrix(i, 4)) = String.Empty Then
                                AccountingRules.ShowMessage(StringResources.GetCachedString(1277120054) & i & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation)
                                Grid01.Row = i
                                MainTabControl.SelectedTab = TabPage01
                                Grid01.Col = 4
                                Visual.Forms.Foco(Grid01, True, True)
                                Exit Sub
                            End If
                            If Numeros.ValEx(Grid01.TextMatrix(i, 7), Numeros.TiposNumerosValEx.Padrao) <= 0 Then
                                Geral.MsgBox(StringResources.GetCachedString(1277120103) & (i + 1) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                                Grid01.Row = i
                                MainTabControl.SelectedTab = TabPage01
                                Grid01.Col = 7
                                Visual.Forms.Foco(Grid01, True, True)
                                Exit Sub
                            End If
                            If Numeros.ValEx(Grid01.TextMatrix(i, 8), Numeros.TiposNumerosValEx.Padrao) <= 0 Then
                                Geral.MsgBox(StringResources.GetCachedString(1277120077) & (i + 1) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                                Grid01.Row = i
                                MainTabControl.SelectedTab = TabPage01
                                Grid01.Col = 8
                                Visual.Forms.Foco(Grid01, True, True)
                                Exit Sub
                            End If
                        End If
                        Lotes = Trim(Grid01.TextMatrix(i, 14))
                        If Lotes <> String.Empty Then
                            Partes = Split(Lotes, StringResources.GetCachedString(1276644595), -1, CompareMethod.Binary)
                            For k = 0 To UBound(Partes, 1)
                                If Val(Partes(k)) <> 0 Then
                                    CodItemLinha = Grid01.TextMatrix(i, 2)
                                    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1277158853), StringResources.GetCachedString(1276823411) & Val(Partes(k)) & StringResources.GetCachedString(1276857679) & CodItemLinha & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                                        Geral.MsgBox(StringResources.GetCachedString(1277158695) & Val(Partes(k)) & StringResources.GetCachedString(1277158717) & (i + 1) & StringResources.GetCachedString(1277120349), MsgBoxStyle.Exclamation, String.Empty)
                                        Grid01.Row = i
                                        MainTabControl.SelectedTab = TabPage01
                                        Grid01.Col = 14
                                        Visual.Forms.Foco(Grid01, True, True)
                                        Exit Sub
                                    End If
                                    If Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277158681), StringResources.GetCachedString(1277158853), StringResources.GetCachedString(1276823411) & Val(Partes(k)) & StringResources.GetCachedString(1276857679) & CodItemLinha & StringResources.GetCachedString(1276645316), False), Numeros.TiposNumerosValEx.Padrao) >= 1 Then
                                        Geral.MsgBox(StringResources.GetCachedString(1277158767) & CodItemLinha & StringResources.GetCachedString(1277158720) & Val(Partes(k)) & StringResources.GetCachedString(1277120452) & (i + 1) & StringResources.GetCachedString(1277158747), MsgBoxStyle.Exclamation, String.Empty)
                                        Grid01.Row = i
                                        MainTabControl.SelectedTab = TabPage01
                                        Grid01.Col = 14
                                        Visual.Forms.Foco(Grid01, True, True)
                                        Exit Sub
                                    End If
                                    If Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277119643), StringResources.GetCachedString(1277158853), StringResources.GetCachedString(1276823411) & Val(Partes(k)) & StringResources.GetCachedString(1276857679) & CodItemLinha & StringResources.GetCachedString(1276645316), False), Numeros.TiposNumerosValEx.Padrao) <= 0 Then
                                        Geral.MsgBox(StringResources.GetCachedString(1277158695) & Val(Partes(k)) & StringResources.GetCachedString(1277158717) & (i + 1) & StringResources.GetCachedString(1277157929), MsgBoxStyle.Exclamation, String.Empty)
                                        Grid01.Row = i
                                        MainTabControl.SelectedTab = TabPage01
                                        Grid01.Col = 14
                                        Visual.Forms.Foco(Grid01, True, True)
                                        Exit Sub
                                    End If
                                    If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276937882), StringResources.GetCachedString(1276823411) & Val(Partes(k)), False)) <> Val(VisualTextBox01.Text) Then
                                        AccountingRules.ShowMessage(StringResources.GetCachedString(1277158695) & Val(Partes(k)) & StringResources.GetCachedString(1277115873), MsgBoxStyle.Exclamation)
                                        Grid01.Row = i
                                        MainTabControl.SelectedTab = TabPage01
                                        Grid01.Col = 14
                                        Visual.Forms.Foco(Grid01, True, True)
                                        Exit Sub
                                    End If
                                End If
                            Next
                        End If
                        If Val(Grid01.TextMatrix(i, 1)) <> 1 AndAlso Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & CodOperacao & StringResources.GetCachedString(1277086302) & SeqOperacao, True, StringResources.GetCachedString(1276682617)) Then
                            Geral.MsgBox(StringResources.GetCachedString(1277158299) & (i + 1) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                            Grid01.Row = i
                            MainTabControl.SelectedTab = TabPage01
                            Grid01.Col = If(Val(Grid01.TextMatrix(i, 1)) = 2, 4, 2)
                            If Trim(VisualTextBox03.Text) = String.Empty Then
                                Visual.Forms.Foco(VisualTextBox03, True, True)
                                Exit Sub
                            End If
                            Visual.Forms.Foco(Grid01, True, True)
                            Exit Sub
                        End If
                        CodItem = Trim(Grid01.TextMatrix(i, 2))
                        If CodItem <> StringResources.GetCachedString(1277117186) And CodItem <> StringResources.GetCachedString(1277117206) AndAlso Val(Grid01.TextMatrix(i, 1)) = 0 Then
                            TipoProduto = CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843665), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & CodItem & StringResources.GetCachedString(1276645316), False)))
                            Select Case TipoProduto
                                Case 0, 2
                                Case Else
                                    If Not PermiteTipoA Then
                                        Geral.MsgBox(StringResources.GetCachedString(1277119812) & i & StringResources.GetCachedString(1277119133) & CodOperacao & StringResources.GetCachedString(1276641573) & SeqOperacao & StringResources.GetCachedString(1276644587), MsgBoxStyle.Exclamation, String.Empty)
                                        Grid01.Row = i
                                        MainTabControl.SelectedTab = TabPage01
                                        Grid01.Col = 2
                                        Visual.Forms.Foco(Grid01, True, True)
                                        Exit Sub
                                    End If
                            End Select
                            If TipoProduto = 0 OrElse TipoProduto = 2 Then
                                If Not PermiteTipoB Then
                                    Geral.MsgBox(StringResources.GetCachedString(1277119812) & i & StringResources.GetCachedString(1277119174) & CodOperacao & StringResources.GetCachedString(1276641573) & SeqOperacao & StringResources.GetCachedString(1276644587), MsgBoxStyle.Exclamation, String.Empty)
                                    Grid01.Row = i
                                    MainTabControl.SelectedTab = TabPage01
                                    Grid01.Col = 2
                                    Visual.Forms.Foco(Grid01, True, True)
                                    Exit Sub
                                End If
                            End If
                            If CanEditRow(CodOperacao, SeqOperacao) Then
                                ItemEspecial = True
                            Else
                                Select Case Val(Strings.Left(CodOperacao, 1))
                                    Case 1, 5
                                        If Not MesmoPais Or PaisDiferente Then
                                            Geral.MsgBox(StringResources.GetCachedString(1277119812) & i & StringResources.GetCachedString(1277119344) & CodOperacao & StringResources.GetCachedString(1276641573) & SeqOperacao & StringResources.GetCachedString(1276644587), MsgBoxStyle.Exclamation, String.Empty)
                                            Grid01.Row = i
                                            MainTabControl.SelectedTab = TabPage01
                                            Grid01.Col = 2
                                            Visual.Forms.Foco(Grid01, True, True)
                                            Exit Sub
                                        End If
                                    Case 2, 6
                                        If MesmoPais Or PaisDiferente Then
                                            Geral.MsgBox(StringResources.GetCachedString(1277119812) & i & StringResources.GetCachedString(1277118639) & CodOperacao & StringResources.GetCachedString(1276641573) & SeqOperacao & StringResources.GetCachedString(1276644587), MsgBoxStyle.Exclamation, String.Empty)
                                            Grid01.Row = i
                                            MainTabControl.SelectedTab = TabPage01
                                            Grid01.Col = 2
                                            Visual.Forms.Foco(Grid01, True, True)
                                            Exit Sub
                                        End If
                                    Case 3, 7
                                        If MesmoPais Or Not PaisDiferente Then
                                            Geral.MsgBox(StringResources.GetCachedString(1277119812) & i & StringResources.GetCachedString(1277118714) & CodOperacao & StringResources.GetCachedString(1276641573) & SeqOperacao & StringResources.GetCachedString(1276644587), MsgBoxStyle.Exclamation, String.Empty)
                                            Grid01.Row = i
                                            MainTabControl.SelectedTab = TabPage01
                                            Grid01.Col = 2
                                            Visual.Forms.Foco(Grid01, True, True)
                                            Exit Sub
                                        End If
                                End Select
                            End If
                            Select Case Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276979078), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & CodOperacao & StringResources.GetCachedString(1277086302) & SeqOperacao, False))
                                Case 1
                                    If Not RepEspecial Then
                                        Geral.MsgBox(StringResources.GetCachedString(1277119812) & i & StringResources.GetCachedString(1277118475) & CodOperacao & StringResources.GetCachedString(1276641573) & SeqOperacao & StringResources.GetCachedString(1276644587), MsgBoxStyle.Exclamation, String.Empty)
                                        Grid01.Row = i
                                        MainTabControl.SelectedTab = TabPage01
                                        Grid01.Col = 2
                                        Visual.Forms.Foco(Grid01, True, True)
                                        Exit Sub
                                    End If
                                Case 2
                                    If RepEspecial Then
                                        Geral.MsgBox(StringResources.GetCachedString(1277119812) & i & StringResources.GetCachedString(1277118583) & CodOperacao & StringResources.GetCachedString(1276641573) & SeqOperacao & StringResources.GetCachedString(1276644587), MsgBoxStyle.Exclamation, String.Empty)
                                        Grid01.Row = i
                                        MainTabControl.SelectedTab = TabPage01
                                        Grid01.Col = 2
                                        Visual.Forms.Foco(Grid01, True, True)
                                        Exit Sub
                                    End If
                            End Select
                            If AccountingRules.ApplyStatusFlag(CType(TipoProduto, StatusCode), True) Then
                                UnidadeCadastro = LCase(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & CodItem & StringResources.GetCachedString(1276645316), False))
                                UnidadeLinha = LCase(Grid01.TextMatrix(i, 6))
                                If AccountingRules.AreUnitsDifferent(UnidadeCadastro, UnidadeLinha) AndAlso AccountingRules.ConvertUnitValue(UnidadeCadastro, UnidadeLinha, CStr(Numeros.ValEx(Grid01.TextMatrix(i, 7), Numeros.TiposNumerosValEx.Padrao)), CodItem, True) = StringResources.GetCachedString(1276644140) Then
                                    Geral.MsgBox(StringResources.GetCachedString(1277118557) & (i + 1) & StringResources.GetCachedString(1277118944) & UnidadeCadastro & StringResources.GetCachedString(1277118748) & UnidadeLinha & StringResources.GetCachedString(1276644587), MsgBoxStyle.Exclamation, String.Empty)
                                    Grid01.Row = i
                                    MainTabControl.SelectedTab = TabPage01
                                    Grid01.Col = 6
                                    Visual.Forms.Foco(Grid01, True, True)
                                    Exit Sub
                                End If
                            End If
                        End If
                    Next
                    If Not ItemEspecial AndAlso RecordService.GetBarcodeKind() = BarcodeKind.Custom Then
                        ItemEspecial = True
                    End If
                    If DetailGrid.HasDuplicate(New Integer() {0, 1, 2, 3}, StringResources.GetCachedString(1277158365), Nothing) Then
                        MainTabControl.SelectedTab = SearchTab
                        Visual.Forms.Foco(DetailGrid, True, True)
                        Exit Sub
                    End If
                    Vencimentos = New Object(35) {}
                    ValoresParcelas = New Object(35) {}
                    For i = 0 To UBound(Vencimentos, 1)
                        Vencimentos(i) = #1/1/1753#
                        ValoresParcelas(i) = 0
                    Next
                    For i = 0 To ResultGrid.Rows - 1
                        Vencimentos(i) = ResultGrid.TextMatrix(i, 0)
                        ValoresParcelas(i) = Numeros.ValEx(ResultGrid.TextMatrix(i, 3), Numeros.TiposNumerosValEx.Padrao)
                    Next
                    Campos = New String() {StringResources.GetCachedString(1277124605), StringResources.GetCachedString(1277158164), StringResources.GetCachedString(1277158258), StringResources.GetCachedString(1277109109), StringResources.GetCachedString(1277121366), StringResources.GetCachedString(1276698553), StringResources.GetCachedString(1276867844), StringResources.GetCachedString(1276978989), StringResources.GetCachedString(1277120765), StringResources.GetCachedString(1277120716),
                                           StringResources.GetCachedString(1277120734), StringResources.GetCachedString(1276821836), StringResources.GetCachedString(1276963359), StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276846295), StringResources.GetCachedString(1276822729), StringResources.GetCachedString(1277158213), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276979125), StringResources.GetCachedString(1276685264),
                                           StringResources.GetCachedString(1276853852), StringResources.GetCachedString(1277121234), StringResources.GetCachedString(1277120619), StringResources.GetCachedString(1276647899), StringResources.GetCachedString(1276647716), StringResources.GetCachedString(1276647729), StringResources.GetCachedString(1276647743), StringResources.GetCachedString(1276679439), StringResources.GetCachedString(1276679450), StringResources.GetCachedString(1276682126),
                                           StringResources.GetCachedString(1277120924), StringResources.GetCachedString(1276679521), StringResources.GetCachedString(1277121011), StringResources.GetCachedString(1276685597), StringResources.GetCachedString(1277120961), StringResources.GetCachedString(1277120983), StringResources.GetCachedString(1277120814), StringResources.GetCachedString(1277120825), StringResources.GetCachedString(1277120782), StringResources.GetCachedString(1277120796),
                                           StringResources.GetCachedString(1277120886), StringResources.GetCachedString(1277120842), StringResources.GetCachedString(1277120858), StringResources.GetCachedString(1277124264), StringResources.GetCachedString(1277124286), StringResources.GetCachedString(1277124233), StringResources.GetCachedString(1277124248), StringResources.GetCachedString(1277124328), StringResources.GetCachedString(1277124291), StringResources.GetCachedString(1277124307),
                                           StringResources.GetCachedString(1277124129), StringResources.GetCachedString(1277124150), StringResources.GetCachedString(1276979173), StringResources.GetCachedString(1277124106), StringResources.GetCachedString(1277086546), StringResources.GetCachedString(1277124122), StringResources.GetCachedString(1276852153), StringResources.GetCachedString(1277124201), StringResources.GetCachedString(1277124216), StringResources.GetCachedString(1276852194),
                                           StringResources.GetCachedString(1277124178), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1277100764), StringResources.GetCachedString(1277158232), StringResources.GetCachedString(1276979151), StringResources.GetCachedString(1276694838), StringResources.GetCachedString(1277157546)}
                    ValoresCampos = New Object() {If(OrderFlagCheckBox.Checked, 1, 0),
                                                  ExactMatchCheckBox.Checked,
                                                  ActiveCheckBox.Checked,
                                                  InactiveCheckBox.Checked,
                                                  Formatacao.Formata_Numeros(Numeros.ValEx(FilterInput.Text, Numeros.TiposNumerosValEx.Padrao), 4, False, String.Empty),
                                                  Val(txtCodSup.Text),
                                                  Trim(NameInput.Text),
                                                  Val(StatusCombo.Text),
                                                  Numeros.ValEx(ValueInput.Text, Numeros.TiposNumerosValEx.Padrao),
                                                  Val(AuxField01.Text),
                                                  Numeros.ValEx(NotesInput.Text, Numeros.TiposNumerosValEx.Padrao),
                                                  Val(VisualTextBox07.Text),
                                                  1,
                                                  Val(VisualTextBox05.Text),
                                                  VisualTextBox04.Text,
                                                  DatePicker01.Value,
                                                  DatePicker.Value,
                                                  VisualTextBox03.Text,
                                                  Val(VisualTextBox02.Text),
                                                  Val(VisualTextBox01.Text),
                                                  TextBox02.Text,
                                                  ActiveCheckBox2.Checked,
                                                  InputTextBox3.Text,
                                                  InputTextBox4.Text,
                                                  InputTextBox5.Text,
                                                  InputTextBox8.Text,
                                                  InputTextBox7.Text,
                                                  InputTextBox10.Text,
                                                  InputTextBox9.Text,
                                                  If(InputTextBox11.Text <> StringResources.GetCachedString(1276974306), 0, 1),
                                                  If(TextBox09.Text <> StringResources.GetCachedString(1276974306), 0, 1),
                                                  InputTextBox2.Text,
                                                  TextBox10.Text,
                                                  VisualTextBox08.Text,
                                                  AuxField02.Text,
                                                  CInt(Val(AuxField03.Text)),
                                                  TextBox22.Text,
                                                  TextBox21.Text,
                                                  TextBox08.Text,
                                                  AuxField04.Text,
                                                  TextBox18.Text,
                                                  TextBox20.Text,
                                                  AuxField05.Tag,
                                                  AuxField06.Text,
                                                  AuxField07.Text,
                                                  AuxField08.Text,
                                                  AuxField09.Text,
                                                  Val(TypeCombo.Text),
                                                  TextBox12.Text,
                                                  AuxField10.Text,
                                                  TextBox15.Text,
                                                  Numeros.ValEx(TextBox8AB.Text, Numeros.TiposNumerosValEx.Padrao),
                                                  Numeros.ValEx(ExtraInputTwo.Text, Numeros.TiposNumerosValEx.Padrao),
                                                  Numeros.ValEx(ExtraInputThree.Text, Numeros.TiposNumerosValEx.Padrao),
                                                  Numeros.ValEx(ExtraInputFour.Text, Numeros.TiposNumerosValEx.Padrao),
                                                  Numeros.ValEx(ExtraInputFive.Text, Numeros.TiposNumerosValEx.Padrao),
                                                  Numeros.ValEx(DelayedFilterInput.Text, Numeros.TiposNumerosValEx.Padrao),
                                                  Numeros.ValEx(ExtraInputOne.Text, Numeros.TiposNumerosValEx.Padrao),
                                                  Numeros.ValEx(DelayedCodeInput.Text, Numeros.TiposNumerosValEx.Padrao),
                                                  Numeros.ValEx(DelayedSearchInput.Text, Numeros.TiposNumerosValEx.Padrao),
                                                  Numeros.ValEx(ExtraInputSix.Text, Numeros.TiposNumerosValEx.Padrao),
                                                  AuxField11.Text,
                                                  VisualTextBox06.Text,
                                                  CodeInput.Text,
                                                  AuxField12.Text,
                                                  Val(RequiredCodeInput.Text),
                                                  If(ItemEspecial, 1, 0)}
                    Me.Enabled = False

                    'Grava pedido de venda
                    IsReadOnly = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276743249), Campos, ValoresCampos, StringResources.GetCachedString(1276823411) & Val(VisualTextBox05.Text) & StringResources.GetCachedString(1276871736) & EscapeSqlText(VisualTextBox04.Text) & StringResources.GetCachedString(1276645067) & Val(VisualTextBox01.Text), Confirmar, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, Confirmar, String.Empty, String.Empty)
                    If Not IsReadOnly Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                    Campos = New String() {StringResources.GetCachedString(1277124569), StringResources.GetCachedString(1277124392), StringResources.GetCachedString(1277124408), StringResources.GetCachedString(1277124363), StringResources.GetCachedString(1277124379), StringResources.GetCachedString(1277124458), StringResources.GetCachedString(1277124474), StringResources.GetCachedString(1277124421), StringResources.GetCachedString(1277124437), StringResources.GetCachedString(1277123748),
                                           StringResources.GetCachedString(1277123764), StringResources.GetCachedString(1277123719), StringResources.GetCachedString(1277123735), StringResources.GetCachedString(1277123814), StringResources.GetCachedString(1277123830), StringResources.GetCachedString(1277123777), StringResources.GetCachedString(1277123793), StringResources.GetCachedString(1277123616), StringResources.GetCachedString(1277123632), StringResources.GetCachedString(1277123584),
                                           StringResources.GetCachedString(1277123601), StringResources.GetCachedString(1277123681), StringResources.GetCachedString(1277123702), StringResources.GetCachedString(1277123654), StringResources.GetCachedString(1277122868), StringResources.GetCachedString(1277122852), StringResources.GetCachedString(1277122837), StringResources.GetCachedString(1277122821), StringResources.GetCachedString(1277122938), StringResources.GetCachedString(1277122922),
                                           StringResources.GetCachedString(1277122907), StringResources.GetCachedString(1277122891), StringResources.GetCachedString(1277126328), StringResources.GetCachedString(1277126312), StringResources.GetCachedString(1277126297), StringResources.GetCachedString(1277126281), StringResources.GetCachedString(1277126398), StringResources.GetCachedString(1277126382), StringResources.GetCachedString(1277126367), StringResources.GetCachedString(1277126351),
                                           StringResources.GetCachedString(1277126204), StringResources.GetCachedString(1277126188), StringResources.GetCachedString(1277126173), StringResources.GetCachedString(1277126157), StringResources.GetCachedString(1277126210), StringResources.GetCachedString(1277126258), StringResources.GetCachedString(1277126563), StringResources.GetCachedString(1277126227), StringResources.GetCachedString(1277126528), StringResources.GetCachedString(1277126576),
                                           StringResources.GetCachedString(1277126625), StringResources.GetCachedString(1277126545), StringResources.GetCachedString(1277126598), StringResources.GetCachedString(1277126646), StringResources.GetCachedString(1277126439), StringResources.GetCachedString(1277126615), StringResources.GetCachedString(1277126404), StringResources.GetCachedString(1277126452), StringResources.GetCachedString(1277126501), StringResources.GetCachedString(1277126421),
                                           StringResources.GetCachedString(1277126474), StringResources.GetCachedString(1277126522), StringResources.GetCachedString(1277125803), StringResources.GetCachedString(1277126491), StringResources.GetCachedString(1277125768), StringResources.GetCachedString(1277125816), StringResources.GetCachedString(1277125865), StringResources.GetCachedString(1277125785), StringResources.GetCachedString(1277125838), StringResources.GetCachedString(1277125886),
                                           StringResources.GetCachedString(1277125679), StringResources.GetCachedString(1277125855), StringResources.GetCachedString(1277123671), StringResources.GetCachedString(1277124001)}
                    ValoresCampos = New Object() {Vencimentos(0), Numeros.ValEx(ValoresParcelas(0)),
                                                  Vencimentos(1), Numeros.ValEx(ValoresParcelas(1)),
                                                  Vencimentos(2), Numeros.ValEx(ValoresParcelas(2)),
                                                  Vencimentos(3), Numeros.ValEx(ValoresParcelas(3)),
                                                  Vencimentos(4), Numeros.ValEx(ValoresParcelas(4)),
                                                  Vencimentos(5), Numeros.ValEx(ValoresParcelas(5)),
                                                  Vencimentos(6), Numeros.ValEx(ValoresParcelas(6)),
                                                  Vencimentos(7), Numeros.ValEx(ValoresParcelas(7)),
                                                  Vencimentos(8), Numeros.ValEx(ValoresParcelas(8)),
                                                  Vencimentos(9), Numeros.ValEx(ValoresParcelas(9)),
                                                  Vencimentos(10), Numeros.ValEx(ValoresParcelas(10)),
                                                  Vencimentos(11), Numeros.ValEx(ValoresParcelas(11)),
                                                  ValoresParcelas(12), Vencimentos(12),
                                                  ValoresParcelas(13), Vencimentos(13),
                                                  ValoresParcelas(14), Vencimentos(14),
                                                  ValoresParcelas(15), Vencimentos(15),
                                                  ValoresParcelas(16), Vencimentos(16),
                                                  ValoresParcelas(17), Vencimentos(17),
                                                  ValoresParcelas(18), Vencimentos(18),
                                                  ValoresParcelas(19), Vencimentos(19),
                                                  ValoresParcelas(20), Vencimentos(20),
                                                  ValoresParcelas(21), Vencimentos(21),
                                                  ValoresParcelas(22), Vencimentos(22),
                                                  ValoresParcelas(23), Vencimentos(23),
                                                  ValoresParcelas(24), Vencimentos(24),
                                                  ValoresParcelas(25), Vencimentos(25),
                                                  ValoresParcelas(26), Vencimentos(26),
                                                  ValoresParcelas(27), Vencimentos(27),
                                                  ValoresParcelas(28), Vencimentos(28),
                                                  ValoresParcelas(29), Vencimentos(29),
                                                  ValoresParcelas(30), Vencimentos(30),
                                                  ValoresParcelas(31), Vencimentos(31),
                                                  ValoresParcelas(32), Vencimentos(32),
                                                  ValoresParcelas(33), Vencimentos(33),
                                                  ValoresParcelas(34), Vencimentos(34),
                                                  ValoresParcelas(35), Vencimentos(35),
                                                  If(RecordData.FirstRate > 0, RecordData.FirstAmount, 0),
                                                  If(RecordData.SecondRate > 0, RecordData.SecondAmount, 0)}
                    AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276743249), Campos, ValoresCampos, StringResources.GetCachedString(1276823411) & Val(VisualTextBox05.Text) & StringResources.GetCachedString(1276871736) & EscapeSqlText(VisualTextBox04.Text) & StringResources.GetCachedString(1276645067) & Val(VisualTextBox01.Text), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)
                    If CInt(Val(VisualTextBox05.Text)) = RecordService.OrderNumber AndAlso Trim(VisualTextBox04.Text).ToLower() = Trim(RecordService.CustomerName).ToLower() AndAlso Formatacao.So_Numeros(InputTextBox10.Text, False) = Formatacao.So_Numeros(RecordService.CustomerDocument, False) Then
                        Dim Verificador As New AccessChecker2()
                        MsgErroAcesso = String.Empty
                        If Not Verificador.ProcessRecord(CInt(Val(VisualTextBox01.Text)), RecordService, MsgErroAcesso) Then
                            Geral.ExibeErros(MsgErroAcesso)
                        End If
                    End If
                    If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276743249), StringResources.GetCachedString(1276870961) & EscapeSqlText(VisualTextBox04.Text) & StringResources.GetCachedString(1277097338) & Val(VisualTextBox05.Text) & StringResources.GetCachedString(1277052218) & Val(VisualTextBox01.Text), True, StringResources.GetCachedString(1276682617)) Then
                        AccountingRules.ProcessLevelEntries(Trim(VisualTextBox04.Text), CInt(Val(VisualTextBox05.Text)), CInt(Val(VisualTextBox01.Text)), True)
                    End If
                    AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276747440), StringResources.GetCachedString(1276823411) & Val(VisualTextBox05.Text) & StringResources.GetCachedString(1276871736) & EscapeSqlText(VisualTextBox04.Text) & StringResources.GetCachedString(1276645067) & Val(VisualTextBox01.Text), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
                    AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276754625), StringResources.GetCachedString(1277155493) & Val(VisualTextBox05.Text) & StringResources.GetCachedString(1277052218) & Val(VisualTextBox01.Text) & StringResources.GetCachedString(1277125495) & EscapeSqlText(VisualTextBox04.Text) & StringResources.GetCachedString(1276645316), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
                    CodOperacao = VisualTextBox03.Text
                    SeqOperacao = CShort(Val(VisualTextBox02.Text))
                    Suspenso = False
                    Campos = New String() {StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276648922), StringResources.GetCachedString(1276854141), StringResources.GetCachedString(1276843162), StringResources.GetCachedString(1277124824), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276979125), StringResources.GetCachedString(1277124655), StringResources.GetCachedString(1277124671), StringResources.GetCachedString(1276647699),
                                           StringResources.GetCachedString(1276846295), StringResources.GetCachedString(1276989734), StringResources.GetCachedString(1276684478), StringResources.GetCachedString(1276857142), StringResources.GetCachedString(1276842564), StringResources.GetCachedString(1276973522), StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1276860522), StringResources.GetCachedString(1276893796),
                                           StringResources.GetCachedString(1276842649), StringResources.GetCachedString(1276842891), StringResources.GetCachedString(1277124201), StringResources.GetCachedString(1277124699), StringResources.GetCachedString(1277086658), StringResources.GetCachedString(1277124622), StringResources.GetCachedString(1277125073), StringResources.GetCachedString(1277125058), StringResources.GetCachedString(1277124853), StringResources.GetCachedString(1277124842),
                                           StringResources.GetCachedString(1277121432), StringResources.GetCachedString(1277125038), StringResources.GetCachedString(1277121515), StringResources.GetCachedString(1277125053), StringResources.GetCachedString(1277085856), StringResources.GetCachedString(1277125015), StringResources.GetCachedString(1277124106), StringResources.GetCachedString(1277125099), StringResources.GetCachedString(1277124122), StringResources.GetCachedString(1277124900),
                                           StringResources.GetCachedString(1276842590)}
                    For i = 0 To Grid01.Rows - 1
                        CodItem = Grid01.TextMatrix(i, 2)
                        If Val(Grid01.TextMatrix(i, 1)) = 1 Then
                            Suspenso = False
                            CodOperacao = Grid01.TextMatrix(i, 2)
                            SeqOperacao = 0
                        ElseIf Val(Grid01.TextMatrix(i, 1)) <> 2 Then
                            Suspenso = False
                            If CodItem = StringResources.GetCachedString(1277117186) Then
                                Suspenso = True
                            ElseIf CodItem = StringResources.GetCachedString(1277117206) Then
                                Suspenso = False
                            Else
                                TipoItem = CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843665), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & CodItem & StringResources.GetCachedString(1276645316), False)))
                                Suspenso = TipoItem = 1 Or TipoItem = 3 Or TipoItem = 4 Or TipoItem = 5 Or TipoItem = 6
                            End If
                        End If
                        ValoresCampos = New Object() {Val(VisualTextBox01.Text),
                                                      Trim(Grid01.TextMatrix(i, 5)),
                                                      ReportHelper.FormatQuantityCell(CStr(ComputePercent(i)), String.Empty, False),
                                                      If(CBool(LCase(Trim(CStr(Grid01.CellChecked(i, 32))))), 1, 0),
                                                      If(Suspenso, 0, 1),
                                                      CodOperacao,
                                                      SeqOperacao,
                                                      If(Grid01.CellChecked(i, 21), 1, 0),
                                                      Val(Grid01.TextMatrix(i, 17)),
                                                      Val(VisualTextBox05.Text),
                                                      VisualTextBox04.Text,
                                                      i + 1,
                                                      CodItem,
                                                      Grid01.TextMatrix(i, 4),
                                                      Grid01.TextMatrix(i, 11),
                                                      Grid01.TextMatrix(i, 16),
                                                      Grid01.TextMatrix(i, 6),
                                                      ReportHelper.FormatUnitCell(Grid01.TextMatrix(i, 7), String.Empty, False),
                                                      ReportHelper.FormatQuantityCell(Grid01.TextMatrix(i, 8), String.Empty, False),
                                                      ReportHelper.FormatTwoDecimals(Grid01.TextMatrix(i, 9), String.Empty),
                                                      ReportHelper.FormatTwoDecimalsMasked(Grid01.TextMatrix(i, 19), String.Empty),
                                                      Formatacao.Formata_Numeros(Numeros.ValEx(Grid01.TextMatrix(i, 30), Numeros.TiposNumerosValEx.Padrao), If(Grid01.CellChecked(i, 29), 4, 2), False, String.Empty),
                                                      Formatacao.Formata_Numeros(Grid01.TextMatrix(i, 31), 2, False, String.Empty),
                                                      ReportHelper.FormatFourDecimals(Grid01.TextMatrix(i, 10), String.Empty),
                                                      If(Val(Grid01.TextMatrix(i, 1)) = 1, CShort(1), If(Val(Grid01.TextMatrix(i, 1)) = 0, CShort(0), CShort(2))),
                                                      Val(Grid01.TextMatrix(i, 27)),
                                                      ReportHelper.FormatTwoDecimalsMasked(CStr(Numeros.ValEx(Grid01.TextMatrix(i, 24), Numeros.TiposNumerosValEx.Padrao)), String.Empty),
                                                      ReportHelper.FormatTwoDecimals(CStr(Numeros.ValEx(Grid01.TextMatrix(i, 28), Numeros.TiposNumerosValEx.Padrao)), String.Empty),
                                                      ReportHelper.FormatTwoDecimals(CStr(Numeros.ValEx(Grid01.TextMatrix(i, 33), Numeros.TiposNumerosValEx.Padrao)), String.Empty),
                                                      ReportHelper.FormatTwoDecimals(CStr(Numeros.ValEx(Grid01.TextMatrix(i, 34), Numeros.TiposNumerosValEx.Padrao)), String.Empty),
                                                      ReportHelper.FormatTwoDecimals(CStr(Numeros.ValEx(Grid01.TextMatrix(i, 36), Numeros.TiposNumerosValEx.Padrao)), String.Empty),
                                                      ReportHelper.FormatTwoDecimals(CStr(Numeros.ValEx(Grid01.TextMatrix(i, 35), Numeros.TiposNumerosValEx.Padrao)), String.Empty),
                                                      ReportHelper.FormatTwoDecimals(CStr(Numeros.ValEx(Grid01.TextMatrix(i, 38), Numeros.TiposNumerosValEx.Padrao)), String.Empty),
                                                      ReportHelper.FormatTwoDecimals(CStr(Numeros.ValEx(Grid01.TextMatrix(i, 37), Numeros.TiposNumerosValEx.Padrao)), String.Empty),
                                                      ReportHelper.FormatTwoDecimalsMasked(Grid01.TextMatrix(i, 23), String.Empty),
                                                      ReportHelper.FormatTwoDecimals(CStr(Numeros.ValEx(Grid01.TextMatrix(i, 18), Numeros.TiposNumerosValEx.Padrao)), String.Empty),
                                                      ReportHelper.FormatTwoDecimals(CStr(Numeros.ValEx(Grid01.TextMatrix(i, 20), Numeros.TiposNumerosValEx.Padrao)), String.Empty),
                                                      ReportHelper.FormatTwoDecimals(CStr(Numeros.ValEx(Grid01.TextMatrix(i, 25), Numeros.TiposNumerosValEx.Padrao)), String.Empty),
                                                      ReportHelper.FormatTwoDecimals(CStr(Numeros.ValEx(Grid01.TextMatrix(i, 26), Numeros.TiposNumerosValEx.Padrao)), String.Empty),
                                                      ReportHelper.FormatTwoDecimalsMasked(CStr(Numeros.ValEx(Grid01.CellTag(i, 23), Numeros.TiposNumerosValEx.Padrao)), String.Empty),
                                                      If(Grid01.CellChecked(i, 29), 1, 0)}
                        AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276747440), Campos, ValoresCampos, StringResources.GetCachedString(1276823411) & Val(VisualTextBox05.Text) & StringResources.GetCachedString(1276871736) & EscapeSqlText(VisualTextBox04.Text) & StringResources.GetCachedString(1277074578) & (i + 1) & StringResources.GetCachedString(1277052218) & Val(VisualTextBox01.Text), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), False, False, False, String.Empty, String.Empty)
                        SyncRecords(CInt(Val(VisualTextBox05.Text)), (VisualTextBox04.Text), CInt(Val(VisualTextBox01.Text)), CodItem, Grid01.TextMatrix(i, 14), DatePicker01.Value, False, i + 1)
                    Next
                    AccountingRules.ProcessLevelEntries(Trim(VisualTextBox04.Text), CInt(Val(VisualTextBox05.Text)), CInt(Val(VisualTextBox01.Text)), False)
                    AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276746470), StringResources.GetCachedString(1276823411) & Val(VisualTextBox05.Text) & StringResources.GetCachedString(1276871736) & EscapeSqlText(VisualTextBox04.Text) & StringResources.GetCachedString(1276645067) & Val(VisualTextBox01.Text), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
                    For p = 0 To DetailGrid.Rows - 1
                        AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276746470),
                                                                 New String() {StringResources.GetCachedString(1276893498), StringResources.GetCachedString(1276981206), StringResources.GetCachedString(1276650624), StringResources.GetCachedString(1277156304), StringResources.GetCachedString(1277156317), StringResources.GetCachedString(1277156143), StringResources.GetCachedString(1277156158)},
                                                                 New Object() {Val(VisualTextBox01.Text), VisualTextBox04.Text, Val(VisualTextBox05.Text), DetailGrid.TextMatrix(p, 0), DetailGrid.TextMatrix(p, 1), Val(DetailGrid.TextMatrix(p, 2)), DetailGrid.TextMatrix(p, 3)},
                                                                 StringResources.GetCachedString(1276823411) & Val(VisualTextBox05.Text) & StringResources.GetCachedString(1276871736) & EscapeSqlText(VisualTextBox04.Text) & StringResources.GetCachedString(1276645067) & Val(VisualTextBox01.Text) & StringResources.GetCachedString(1277157559) & DetailGrid.TextMatrix(p, 0) & StringResources.GetCachedString(1277157515) & DetailGrid.TextMatrix(p, 1) & StringResources.GetCachedString(1277157533) & DetailGrid.TextMatrix(p, 3) & StringResources.GetCachedString(1277157620) & Val(DetailGrid.TextMatrix(p, 2)),
                                                                 False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)
                    Next
                    PriceRecalculator.ProcessGroup(CInt(Val(VisualTextBox01.Text)), VisualTextBox04.Text, CInt(Val(VisualTextBox05.Text)), False)
                    CodOperacao = VisualTextBox03.Text
                    SeqOperacao = CShort(Val(VisualTextBox02.Text))
                    For i = 0 To Grid01.Rows - 1
                        CodItem = Grid01.TextMatrix(i, 2)
                        If Val(Grid01.TextMatrix(i, 1)) = 1 Then
                            CodOperacao = Grid01.TextMatrix(i, 2)
                            SeqOperacao = 0
                        End If
                        If Val(Grid01.TextMatrix(i, 1)) = 0 AndAlso AccountingRules.IsNameInDefaultList(CodOperacao, SeqOperacao) Then
                            MsgErro = String.Empty
                            If Not PriceRecalculator.ProcessItemChange(DatePicker01.Value, CodItem, CInt(Val(VisualTextBox01.Text)), Numeros.ValEx(Grid01.TextMatrix(i, 8), Numeros.TiposNumerosValEx.Padrao), Grid01.TextMatrix(i, 6), Numeros.ValEx(Grid01.TextMatrix(i, 7), Numeros.TiposNumerosValEx.Padrao), MsgErro) AndAlso Not String.IsNullOrWhiteSpace(MsgErro) Then
                                Geral.MsgBox(MsgErro, MsgBoxStyle.Exclamation, String.Empty)
                            End If
                            Quantidade = 0
                            CustoUnitario = 0
                            ValorResumo = 0
                            PercentualLinha = 0
                            If PriceRecalculator.IsPercentMode() Then
                                Quantidade = Numeros.ValEx(Grid01.TextMatrix(i, 7), Numeros.TiposNumerosValEx.Padrao)
                                If Quantidade > 0 Then
                                    CustoUnitario = Math.Round(Math.Round(Numeros.ValEx(Grid01.TextMatrix(i, 26), Numeros.TiposNumerosValEx.Padrao) / Quantidade, 4), 4)
                                End If
                                ValorResumo = PriceRecalculator.BuildSummary(CodItem, String.Empty, 30, False).Amount
                                PercentualLinha = Math.Round(Numeros.ValEx(Grid01.TextMatrix(i, 30), Numeros.TiposNumerosValEx.Padrao), 3)
                            End If
                            PriceRecalculator.SavePriceRecord(CodItem, DatePicker01.Value, Numeros.ValEx(ReportHelper.FormatQuantityCell(Grid01.TextMatrix(i, 8), String.Empty, False), Numeros.TiposNumerosValEx.Padrao), Numeros.ValEx(ReportHelper.FormatTwoDecimalsMasked(Grid01.TextMatrix(i, 19), String.Empty), Numeros.TiposNumerosValEx.Padrao), PercentualLinha, Numeros.ValEx(ValueInput.Text, Numeros.TiposNumerosValEx.Padrao), CustoUnitario, ValorResumo)
                        End If
                    Next
                    PriceRecalculator.ProcessGroup(CInt(Val(VisualTextBox01.Text)), VisualTextBox04.Text, CInt(Val(VisualTextBox05.Text)), True)
                    AccountingRules.DeleteRecordByKey(StringResources.GetCachedString(1277015593) & 4 & StringResources.GetCachedString(1277015612) & Val(VisualTextBox05.Text) & StringResources.GetCachedString(1277127831) & EscapeSqlText(VisualTextBox04.Text) & StringResources.GetCachedString(1276645067) & Val(VisualTextBox01.Text), True)
                    If Not OrderFlagCheckBox.Checked Then
                        CodOperacao = VisualTextBox03.Text
                        SeqOperacao = CShort(Val(VisualTextBox02.Text))
                        SegundaTabela = AccountingRules.IsSecondFlagEnabled()
                        For i = 0 To Grid01.Rows - 1
                            If Val(Grid01.TextMatrix(i, 1)) = 1 Then
                                CodOperacao = Grid01.TextMatrix(i, 2)
                                SeqOperacao = 0
                            ElseIf Val(Grid01.TextMatrix(i, 1)) = 0 Then
                                UsaPrimeiraTabela = True
                                If SegundaTabela Then
                                    UsaPrimeiraTabela = CodOperacao.StartsWith(StringResources.GetCachedString(1276651315)) OrElse CodOperacao.StartsWith(StringResources.GetCachedString(1276649934)) OrElse CodOperacao.StartsWith(StringResources.GetCachedString(1276963728))
                                End If
                                AccountingRules.ValidateAndSaveRecord(If(UsaPrimeiraTabela, StringResources.GetCachedString(1276989742), StringResources.GetCachedString(1277092327)) & StringResources.GetCachedString(1277157232), Numeros.ValEx(Grid01.TextMatrix(i, 7), Numeros.TiposNumerosValEx.Padrao), Grid01.TextMatrix(i, 2), Grid01.TextMatrix(i, 6), String.Empty, UsaPrimeiraTabela, RecordKind.Sale, Trim(VisualTextBox04.Text), Val(VisualTextBox05.Text), CInt(Val(VisualTextBox01.Text)), DatePicker.Value, True, True, False, CInt(Val(RequiredCodeInput.Text)), 0)
                            End If
                        Next
                    End If
                    AccountingRules.RemoveRecordEntries(CInt(Val(VisualTextBox05.Text)), UCase(Trim(VisualTextBox04.Text)), CInt(Val(VisualTextBox01.Text)), False)
                    AccountingRules.DeleteRecords(CInt(Val(VisualTextBox05.Text)), UCase(Trim(VisualTextBox04.Text)), CInt(Val(VisualTextBox01.Text)), False)
                    AccountingRules.SyncRecordValues(CInt(Val(VisualTextBox05.Text)), UCase(Trim(VisualTextBox04.Text)), CInt(Val(VisualTextBox01.Text)), False)
                    AccountingRules.AllocateQuantities(CInt(Val(VisualTextBox05.Text)), UCase(Trim(VisualTextBox04.Text)), CInt(Val(VisualTextBox01.Text)), False)
                    Me.Enabled = True
                    StatusFlag.Signal(If(IsReadOnly, Visual.InfoFlag.Flags.Normal, If(StatusFlag.IsGray, Visual.InfoFlag.Flags.Cinza, Visual.InfoFlag.Flags.Alterado)))

                    If Trim(NameInput.Text) <> String.Empty AndAlso Val(TypeCombo.Text) > 0 AndAlso Geral.MsgBox_Pergunta(StringResources.GetCachedString(1277157582) & Trim(NameInput.Text) & StringResources.GetCachedString(1276653428), MsgBoxStyle.OkOnly, String.Empty) Then
                        SaveSchedule(False)
                    End If
                    LoadRecord()
                    Visual.Forms.Foco(Me, True, True)
                End If
            End If
        End If
    End Sub

End Class
