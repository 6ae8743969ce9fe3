Partial Public NotInheritable Class SearchForm4
    Inherits System.Windows.Forms.Form

    Private Sub DispatchCommand(ByVal linha As Integer, ByVal col As Integer, ByVal valor As String)
        Select Case LCase(Trim(valor))
            Case StringResources.GetCachedString(1276646325)
                Dim resultado As DialogResult = DialogResult.None
                If FormStateHelpers.ShowOrActivateForm(My.Forms.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), 0, resultado) = True Then
                    If linha >= 0 And col >= 0 Then
                        If Val(GridColumns.TextMatrix(linha, 1)) = 0 Then
                            My.Forms.ProductForm.PhoneBox.Text = GridColumns.TextMatrix(linha, 2)
                        End If
                    End If
                End If

            Case StringResources.GetCachedString(1276646001)
                Dim resultado As DialogResult = DialogResult.None
                If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordForm9, False, False, True, True, StringResources.GetCachedString(1276646001), 0, resultado) = True Then
                    If linha >= 0 And col >= 0 Then
                        My.Forms.RecordForm9.CodeBox.Text = GridColumns.TextMatrix(linha, 14)
                    End If
                End If

            Case StringResources.GetCachedString(1276657190)
                Dim resultado As DialogResult = DialogResult.None
                If FormStateHelpers.ShowOrActivateForm(My.Forms.SelectionForm, False, False, True, True, StringResources.GetCachedString(1276647189), 0, resultado) = True Then
                    If linha >= 0 And col >= 0 Then
                        Dim partes() As String = Split(GridColumns.TextMatrix(linha, 17), StringResources.GetCachedString(1276644595))
                        If partes IsNot Nothing Then
                            ReDim Preserve partes(0)
                            If Val(partes(0)) > 0 Then
                                My.Forms.SelectionForm.GetReferenceTextBox.Text = CStr(Val(partes(0)))
                                My.Forms.SelectionForm.LoadCustomerData()
                            End If
                        End If
                    End If
                End If

            Case StringResources.GetCachedString(1276673354)
                Dim resultado As DialogResult = DialogResult.None
                If FormStateHelpers.ShowOrActivateForm(My.Forms.ItemEntryForm, False, False, True, True, StringResources.GetCachedString(1276646392), 0, resultado) = True Then
                    My.Forms.ItemEntryForm.ItemCodeBox.Text = NotesTextBox.Text
                    If linha >= 0 And col >= 0 Then
                        My.Forms.ItemEntryForm.CodeBox.Text = GridColumns.TextMatrix(linha, 2)
                    End If
                End If

            Case StringResources.GetCachedString(1276646352)
                Dim resultado As DialogResult = DialogResult.None
                If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm10, False, False, True, True, StringResources.GetCachedString(1276646352), 0, resultado) = True Then
                    If linha >= 0 And col >= 0 Then
                        My.Forms.RecordEditorForm10.GetCodeBox.Text = UCase(GridColumns.TextMatrix(linha, 6))
                    End If
                End If

            Case StringResources.GetCachedString(1276646599)
                Dim resultado As DialogResult = DialogResult.None
                If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordMaintenanceForm4, False, False, True, True, StringResources.GetCachedString(1276646599), 0, resultado) = True Then
                    If linha >= 0 And col >= 0 Then
                        If Val(GridColumns.TextMatrix(linha, 1)) = 1 Then
                            My.Forms.RecordMaintenanceForm4.ProductCodeBox.Text = GridColumns.TextMatrix(linha, 2)
                            My.Forms.RecordMaintenanceForm4.QuantityBox.Text = CStr(0)
                        End If
                    End If
                End If
        End Select
    End Sub

    Private Function GetModeLabel() As String
        Dim opcao As Double
        opcao = Val(CbPrecoCompra.Text)
        If opcao = 1 Then
            GetModeLabel = StringResources.GetCachedString(1277140707)
        ElseIf opcao = 2 Then
            GetModeLabel = StringResources.GetCachedString(1277140728)
        ElseIf opcao = 3 Then
            GetModeLabel = StringResources.GetCachedString(1276843849)
        ElseIf opcao = 4 Then
            GetModeLabel = StringResources.GetCachedString(1276989496)
        ElseIf opcao = 5 Then
            GetModeLabel = StringResources.GetCachedString(1276989445)
        ElseIf opcao = 6 Then
            GetModeLabel = StringResources.GetCachedString(1276989462)
        ElseIf opcao = 7 Then
            GetModeLabel = StringResources.GetCachedString(1276989539)
        ElseIf opcao = 8 Then
            GetModeLabel = StringResources.GetCachedString(1276989548)
        Else
            GetModeLabel = StringResources.GetCachedString(1277095414)
        End If
    End Function

    Private Sub OnComboChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If CbPrecoCompra.Text = StringResources.GetCachedString(1277127105) Then
            CbPrecoCompra.SelectedIndex = 3
        End If
        If CbPrecoCompra.Enabled = True Then
            RecalculateAll(-1)
        End If
    End Sub

    Private Sub OnPanelEnabledChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If CType(CkCalculosImportacao, Control).Enabled = True Then
            RecalculateAll(-1)
        End If
    End Sub

    Private Sub RecalculateAll(ByVal linhaAutorizada As Short)
        Dim row As Integer

        _recalcEnabled = False
        For row = If(linhaAutorizada = -1, 0, linhaAutorizada) To If(linhaAutorizada = -1, GridColumns.Rows - 1, linhaAutorizada)
            Dim custo As Double
            custo = ComputeRate(GridColumns.TextMatrix(row, 2))
            GridColumns.SetValue(row, 8, custo)
        Next row
        _recalcEnabled = True
        RecalculateTotals(True)
    End Sub

    Public Function ComputeRate(ByVal codigo As String) As Double
        Dim var As Double
        Dim idCliente As Integer = 0
        Dim soma As Double

        Dim tabelaImportacaoSelecionada As String = NORRARA.Visual.Forms.ItemData(CbPrecoCompra, -1)
        If Val(tabelaImportacaoSelecionada) <> 0 Then
            idCliente = CInt(Val(NORRARA.Visual.Forms.ItemData(CbPrecoCompra, -1)))
        End If

        Dim usarTabelaImportacao As Boolean = (idCliente <> 0)
        Dim idIdioma As Integer = CInt(Val(NotesTextBox.Text))
        Dim campoIdioma As String = GetModeLabel()
        Dim usarCalculosImportacao As Boolean = CkCalculosImportacao.Checked

        soma = 0

        If usarCalculosImportacao = True Then
            var = NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277140681), _
                                                                               StringResources.GetCachedString(1276645091), _
                                                                               StringResources.GetCachedString(1276645115) & SqlText(codigo) & StringResources.GetCachedString(1276645067) & CStr(idIdioma), False), 0)
            If var <> 0 Then soma = var
        End If

        If soma <= 0 Then
            If usarTabelaImportacao = True Then
                soma = NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277095145), _
                                                                                    StringResources.GetCachedString(1276684451), _
                                                                                    StringResources.GetCachedString(1276645115) & SqlText(codigo) & StringResources.GetCachedString(1276870915) & CStr(idCliente), False), 0)
            Else
                soma = NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(campoIdioma, _
                                                                                    StringResources.GetCachedString(1276685106), _
                                                                                    StringResources.GetCachedString(1276648071) & SqlText(codigo) & StringResources.GetCachedString(1276645316), False), 0)
            End If
        End If

        ComputeRate = soma
    End Function

    Public Sub OnLinkClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Dim resultado As DialogResult = DialogResult.None
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEntryForm, False, False, True, True, StringResources.GetCachedString(1276647365), 0, resultado) = True Then
            If Val(NORRARA.Visual.Forms.ItemData(CbPrecoCompra, -1)) <> 0 Then
                My.Forms.RecordEntryForm.CodeBox.Text = CStr(Val(NORRARA.Visual.Forms.ItemData(CbPrecoCompra, -1)))
            End If
        End If
    End Sub

    Private Sub OnCellValueChanged(ByVal linha As Integer, ByVal col As Integer, Optional ByVal entreOCodigoDesejado As Boolean = False)
        If linha >= 0 Then

            ResultGrid.IsReady = False
            Dim outraLinha As Integer
            Select Case col
                Case 7
                    If IsFeatureEnabled() = True Then
                        RecalculatePercentages(CShort(linha))
                        RefreshPercentages()
                    End If
                Case 3
                    If VisualCheckBox2.Checked = True Then
                        RecalculateRows(CShort(linha), True)
                    End If

                    For linha = 0 To ResultGrid.Rows - 1
                        ResultGrid.SetValue(linha, 2, ReportHelper.FormatTwoDecimalsMasked(CStr(NORRARA.Numeros.CalculaBasePercentual(NORRARA.Numeros.ValEx(PageSizeTextBox.Text, 0), NORRARA.Numeros.ValEx(ResultGrid.TextMatrix(linha, 3), 0))), ""))
                    Next linha
                    RefreshPercentages()
                Case 5
                    If ResultGrid.CellChecked(linha, 5) = True Then
                        For outraLinha = 0 To ResultGrid.Rows - 1
                            If outraLinha <> linha AndAlso ResultGrid.CellChecked(outraLinha, 5) = True Then
                                ResultGrid.CellChecked(outraLinha, 5) = False
                            End If
                        Next
                    End If
                Case 1
                    If Val(ResultGrid.TextMatrix(linha, 1)) > 999 Then
                        ResultGrid.SetValue(linha, 1, 999)
                    End If

                    ResultGrid.SetValue(linha, 0, DateAdd(DateInterval.Day, Val(ResultGrid.TextMatrix(linha, 1)), DatePicker.Value))
                Case 2

                    If NORRARA.Numeros.ValEx(ResultGrid.TextMatrix(linha, 2), 0) > 100 Then ResultGrid.SetValue(linha, 2, StringResources.GetCachedString(1276964424))

                    ResultGrid.SetValue(linha, 3, NORRARA.Numeros.CalculaPercentual(NORRARA.Numeros.ValEx(PageSizeTextBox.Text, 0), NORRARA.Numeros.ValEx(ResultGrid.TextMatrix(linha, 2), 0), False, False))
                    RecalculateRows(CShort(linha), True)

                    For linha = 0 To ResultGrid.Rows - 1
                        ResultGrid.SetValue(linha, 2, ReportHelper.FormatTwoDecimalsMasked(CStr(NORRARA.Numeros.CalculaBasePercentual(NORRARA.Numeros.ValEx(PageSizeTextBox.Text, 0), NORRARA.Numeros.ValEx(ResultGrid.TextMatrix(linha, 3), 0))), ""))
                    Next linha
                    RefreshPercentages()

                Case 0
                    If IsDate(ResultGrid.TextMatrix(linha, 0)) = True Then
                        ResultGrid.SetValue(linha, 1, DateDiff(DateInterval.Day, DatePicker.Value, CDate(ResultGrid.TextMatrix(linha, 0))))
                    Else
                        ResultGrid.SetValue(linha, 1, StringResources.GetCachedString(1276822033))
                    End If
            End Select
            ResultGrid.IsReady = True

        End If
    End Sub

    Private Function SumCommissions(ByRef custo As Double) As Double
        Dim row As Integer
        Dim valorLinha As Double
        Dim soma As Double
        Dim calcularComissao As Boolean

        custo = 0

        calcularComissao = Not (Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086669), _
                                                                              StringResources.GetCachedString(1276712464), _
                                                                              StringResources.GetCachedString(1276648071) & SqlText(txtNumeroDI.Text) & StringResources.GetCachedString(1277086302) & CStr(Val(AmountTextBox.Text)), False)) = 1)
        soma = 0

        Dim tipoLinha As Double, percentualLinha As Double
        For row = 0 To GridColumns.Rows - 1

            tipoLinha = Val(GridColumns.TextMatrix(row, 1))
            If tipoLinha = 1 Then
                calcularComissao = Not (Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086669), _
                                                                                      StringResources.GetCachedString(1276712464), _
                                                                                      StringResources.GetCachedString(1276648071) & SqlText(GridColumns.TextMatrix(row, 2)) & StringResources.GetCachedString(1276979104), False)) = 1)
            ElseIf tipoLinha = 0 Then
                If calcularComissao = True Then
                    percentualLinha = NORRARA.Numeros.ValEx(GridColumns.TextMatrix(row, 13), 0)
                    valorLinha = NORRARA.Numeros.ValEx(GridColumns.TextMatrix(row, 10), 0)
                    custo = custo + valorLinha
                    If valorLinha > 0 AndAlso percentualLinha > 0 Then
                        soma = soma + NORRARA.Numeros.CalculaPercentual(valorLinha, percentualLinha, False, False)
                    End If
                End If
            End If
        Next row

        SumCommissions = soma
    End Function

    Private Function ComputeItemValue(ByVal codigo As String, ByVal codigoPai As String, ByVal nivel As Short, ByVal chave As String, ByVal alternativo As Boolean, ByRef ativo As Boolean, ByRef idRegistro As Integer) As Double
        idRegistro = 0
        ativo = False

        If FiscalItemRules.IsFeatureEnabled() AndAlso Not FiscalItemRules.IsSubModeEnabled() AndAlso Not _bypassPricing Then
            If FiscalItemRules.HasRoundingAdjustment() AndAlso Not alternativo OrElse FiscalItemRules.HasRoundingAdjustment() AndAlso alternativo = True Then
                ComputeItemValue = FiscalItemRules.ComputeEntryTotal(codigo, UCase(Trim(EmailTextBox.Text)) = StringResources.GetCachedString(1276974306), CheckBoxActive.Checked, StateCodeTextBox.Text, NORRARA.Enderecos.ProcessaSiglaPais(CStr(PhoneTextBox.Tag)), alternativo)
            Else
                ComputeItemValue = 0
            End If
        ElseIf ResolveValue(codigo, chave, NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(If(alternativo, StringResources.GetCachedString(1277086546), StringResources.GetCachedString(1276979173)), _
                                                                                                        StringResources.GetCachedString(1276712464), _
                                                                                                        StringResources.GetCachedString(1276648071) & SqlText(codigoPai) & StringResources.GetCachedString(1277086302) & CStr(nivel), False), 0), alternativo) <= 0 Then
            ComputeItemValue = 0
        Else
            Dim operacaoEspecial As Boolean = Val(OperationTypeTextBox.Text) = 3 OrElse Val(OperationTypeTextBox.Text) = 7 OrElse Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086658), _
                                                                                                                                                                            StringResources.GetCachedString(1276712464), _
                                                                                                                                                                            StringResources.GetCachedString(1276648071) & SqlText(codigoPai) & StringResources.GetCachedString(1277086302) & CStr(nivel), False)) = 4
            Dim contingencia As Boolean = NfceUtilities.IsContingencyCandidate(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276647743)), _
                                                                               FiscalItemRules.IsFeatureEnabled() AndAlso Not FiscalItemRules.IsSubModeEnabled(), _
                                                                               _calcScope.IsCancelled, _
                                                                               CheckBoxActive.Checked, _
                                                                               If(UCase(Trim(EmailTextBox.Text)) = StringResources.GetCachedString(1276974306), NameTextBox.Text, CityTextBox.Text), _
                                                                               StateCodeTextBox.Text, _
                                                                               operacaoEspecial, _
                                                                               FiscalItemRules.StartsWithFiscalPrefix(codigoPai))
            Dim requisicao As FiscalItemRules.RecordRequest = BuildParams(codigo, chave)
            Dim registro As FiscalItemRules.ItemRecord
            FiscalItemRules.LoadRecordDetails(requisicao, registro)
            If registro.Found Then
                idRegistro = registro.RecordId
            End If
            If Not contingencia Then
                ativo = registro.IsActive
            End If
            If registro.Found AndAlso Not alternativo AndAlso registro.HasSubValue Then
                ComputeItemValue = registro.SubValue
            ElseIf registro.Found AndAlso alternativo = True AndAlso registro.HasAltValue Then
                ComputeItemValue = registro.AltValue
            Else
                ComputeItemValue = FiscalItemRules.ComputeEntryTotal(codigo, UCase(Trim(EmailTextBox.Text)) = StringResources.GetCachedString(1276974306), CheckBoxActive.Checked, StateCodeTextBox.Text, NORRARA.Enderecos.ProcessaSiglaPais(CStr(PhoneTextBox.Tag)), alternativo)
            End If
        End If
    End Function

    Private Function ResolveValue(ByVal codigo As String, ByVal chave As String, ByVal valorPadrao As Double, ByVal alternativo As Boolean) As Double
        Dim requisicao As FiscalItemRules.RecordRequest
        Dim registro As FiscalItemRules.ItemRecord

        If FiscalItemRules.IsFeatureEnabled() AndAlso Not FiscalItemRules.IsSubModeEnabled() AndAlso Not _bypassPricing Then
            ResolveValue = 0
        Else
            requisicao = BuildParams(codigo, chave)
            FiscalItemRules.LoadRecordDetails(requisicao, registro)
            If registro.Found AndAlso Not alternativo AndAlso registro.HasAmount Then
                ResolveValue = registro.Amount
            ElseIf registro.Found AndAlso alternativo = True AndAlso registro.HasThirdValue Then
                ResolveValue = registro.ThirdValue
            Else
                ResolveValue = FiscalItemRules.ApplyOverrideValue(codigo, valorPadrao, StateCodeTextBox.Text, NORRARA.Enderecos.ProcessaSiglaPais(CStr(PhoneTextBox.Tag)))
            End If
        End If
    End Function

    Private Function ReadItemLevel(ByVal codigo As String, ByVal codigoProduto As String, ByVal codigoPai As String, ByVal nivel As Short) As Integer
        ReadItemLevel = CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086094), _
                                                                           StringResources.GetCachedString(1276712464), _
                                                                           StringResources.GetCachedString(1276648071) & SqlText(codigoPai) & StringResources.GetCachedString(1277086302) & CStr(nivel), False)))
        If ReadItemLevel <= 0 Then
            ReadItemLevel = 0
        End If
        If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086642), _
                                                         StringResources.GetCachedString(1276692697), _
                                                         StringResources.GetCachedString(1276648071) & codigoProduto & StringResources.GetCachedString(1276645316), False)) = 1 Then
            ReadItemLevel = 2
        End If
    End Function

    Private Function ReadItemFlag(ByVal codigo As String, ByVal codigoProduto As String, ByVal codigoPai As String, ByVal nivel As Short) As Integer
        ReadItemFlag = CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086105), _
                                                                          StringResources.GetCachedString(1276712464), _
                                                                          StringResources.GetCachedString(1276648071) & SqlText(codigoPai) & StringResources.GetCachedString(1277086302) & CStr(nivel), False)))
        If ReadItemFlag <= 0 Then
            ReadItemFlag = 0
        End If
        If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086642), _
                                                         StringResources.GetCachedString(1276692697), _
                                                         StringResources.GetCachedString(1276648071) & codigoProduto & StringResources.GetCachedString(1276645316), False)) = 1 Then
            ReadItemFlag = 2
        End If
    End Function

    Private Function ApplyRule(ByVal codigo As String, ByVal valor As Double) As Double
        If FiscalItemRules.IsFeatureEnabled() AndAlso Not FiscalItemRules.IsSubModeEnabled() AndAlso Not _bypassPricing Then
            ApplyRule = 0
        Else
            ApplyRule = FiscalItemRules.ResolveDefaultValue(codigo, valor)
        End If
    End Function

    Private Sub OpenDetailForm(ByVal linha As Integer, ByVal col As Integer, ByVal valor As String)
        Select Case LCase(Trim(valor))
            Case StringResources.GetCachedString(1277126930)
                Dim resultado As DialogResult = DialogResult.None
                If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm3, False, False, True, True, StringResources.GetCachedString(1276643613), 0, resultado) = True Then
                    My.Forms.RecordEditForm3.GetProductCodeBox.Text = SearchKeyTextBox.Text
                    If linha >= 0 Then
                        My.Forms.RecordEditForm3.QuantityBox.Text = CStr(NORRARA.Numeros.ValEx(ResultGrid.TextMatrix(linha, 4), 0))
                    End If
                    My.Forms.RecordEditForm3.LoadRecord()
                End If
        End Select
    End Sub

    Private Function FindParentCode(ByVal linha As Integer, ByRef codigoPai As String, ByRef nivel As Short) As Boolean
        Dim row As Integer

        codigoPai = ""
        nivel = 0
        For row = linha To 0 Step -1
            If Val(GridColumns.TextMatrix(row, 1)) = 1 Then
                codigoPai = GridColumns.TextMatrix(row, 2)
                nivel = 0
                Exit For
            End If
        Next row

        If Trim(codigoPai) = "" Then
            codigoPai = txtNumeroDI.Text
            nivel = CShort(Val(AmountTextBox.Text))
        End If

        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276712464), _
                                                     StringResources.GetCachedString(1276648071) & SqlText(codigoPai) & StringResources.GetCachedString(1277086302) & CStr(nivel), _
                                                     True, _
                                                     StringResources.GetCachedString(1276682617)) Then
            FindParentCode = True
        Else
            FindParentCode = False
            codigoPai = ""
            nivel = 0
        End If
    End Function

End Class
