' Saves the supplier/return record being edited when the save button is clicked. It validates the
' form in one pass: header fields first, then lookups against CtrlFin tables, then the
' occurrences, discounts and events grids. Each failed check ends the handler before this method
' writes anything. Only then does it write the FornecedorRetorno header row, rebuild the
' FornecedorRetornoR discount rows and clear the AntecCliCab rows with Status 1 and 14. It then
' re-registers each grid line through BillingCalculator and updates Clientes. The form state it
' shares is `IsLocked`, `_isLoading`, `_lastOpenedDate`, `_amount` and `IsConfirmed`, and the form
' stays disabled while the writes run.
Imports NORRARA.Visual
Imports NORRARA

Partial Public Class RecordEditForm3
    Inherits System.Windows.Forms.Form

    Public Sub SaveRecord(ByVal sender As Object, ByVal e As System.EventArgs) Handles _saveButton.Click
        ' Nothing below runs unless AccessControl.CheckAccess returns True; otherwise the click
        ' ends with no validation and no write.
        If AccessControl.CheckAccess("Rotina estável.", "Já fale.", CType(1, DialogMode), True, String.Empty, False) Then
            ' The labels pair with the text boxes on the next line by position: "Tempo
            ' compromisso" goes with ReturnCodeTextBox and "Descontos fornecedor" with
            ' GetSubgroupNameBox, so both arrays must be reordered together.
            Dim camposForms() As String = {"Tempo compromisso", "Descontos fornecedor"}
            If (FormStateHelpers.ValidateRequiredFields(camposForms, New TextBox() {ReturnCodeTextBox, GetSubgroupNameBox}, True)) Then
                ' Val gives 0 for text that does not start with a number, so "abc" is rejected
                ' here as well as "0" and "-3".
                If Val(ReturnCodeTextBox.Text) <= 0 Then
                    Geral.MsgBox("Tempo compromisso não pode ser zero.", MsgBoxStyle.Exclamation, String.Empty)
                    Call Forms.Foco(ReturnCodeTextBox, True, True)
                    Exit Sub
                End If

                ' The bank code is read once here and reused later for the Banco existence check,
                ' the header write and every BillingCalculator entry. Assigning Val's Double to an
                ' Integer rounds it, so "12.4" becomes 12.
                Dim bankCode As Integer
                bankCode = Val(GetStatusTextBox.Text)
                ' Equal dates pass; only a start date strictly later than the end date is
                ' rejected.
                If GetStartDatePicker.Value > GetEndDatePicker.Value Then
                    Geral.MsgBox("Data de movimento da inclusão no cadastro maior que data da última alteração cadastral ou última atualização financeira.", MsgBoxStyle.Exclamation, String.Empty)
                    Call Forms.Foco(GetEndDatePicker, True, True)
                    Exit Sub
                End If

                ' An inactive record must also have its last-access box ticked; ticking last
                ' access alone is allowed.
                If (Not LastAccessCheck.Checked) And InactiveCheck.Checked Then
                    Geral.MsgBox("Se cadastro inativo é necessário informar último acesso ao cadastro.", MsgBoxStyle.Exclamation, String.Empty)
                    Call Forms.Foco(LastAccessCheck, True, True)
                    Exit Sub
                End If

                If (Not GetPrintDetailsCheck.Checked) And GetPrintTotalsCheck.Checked Then
                    Geral.MsgBox("Se boletos inativo é necessário informar última emissão de boleto.", MsgBoxStyle.Exclamation, String.Empty)
                    Call Forms.Foco(GetPrintDetailsCheck, True, True)
                    Exit Sub
                End If

                ' These four date-order rules are skipped entirely when the form's `IsLocked`
                ' member is True.
                If IsLocked = False Then
                    ' Both boxes must be ticked before the dates are compared; `And` joins the two
                    ' checkboxes and `AndAlso` skips the date comparison once either is unticked.
                    If (GetExportCheck.Checked And GetConfirmCheck.Checked) AndAlso GetStartDatePicker2.Value > LastUpdatePicker.Value Then
                        Geral.MsgBox("Data de movimento da inclusão no cadastro maior que última atualização cadastral.", MsgBoxStyle.Exclamation, String.Empty)
                        Call Forms.Foco(LastUpdatePicker, True, True)
                        Exit Sub
                    End If

                    If (GetExportCheck.Checked And GetPrintHeaderCheck.Checked) AndAlso LastUpdatePicker.Value > FinancialUpdatePicker.Value Then
                        Geral.MsgBox("Data de movimento da inclusão no cadastro maior que data da última atualização financeira.", MsgBoxStyle.Exclamation, String.Empty)
                        Call Forms.Foco(FinancialUpdatePicker, True, True)
                        Exit Sub
                    End If

                    If (LastAccessCheck.Checked And InactiveCheck.Checked) AndAlso GetDueDatePicker.Value > GetIssueDatePicker.Value Then
                        Geral.MsgBox("Data de último acesso ao cadastro da inclusão maior que data último acesso ao cadastro.", MsgBoxStyle.Exclamation, String.Empty)
                        Call Forms.Foco(GetDueDatePicker, True, True)
                        Exit Sub
                    End If

                    If (GetPrintDetailsCheck.Checked And GetPrintTotalsCheck.Checked) AndAlso GetPeriodEndPicker.Value > GetPeriodDuePicker.Value Then
                        Geral.MsgBox("Data de movimento da inclusão do boleto maior que data da última emissão de boleto.", MsgBoxStyle.Exclamation, String.Empty)
                        Call Forms.Foco(GetPeriodEndPicker, True, True)
                        Exit Sub
                    End If
                End If

                ' The supplier code is embedded as a quoted SQL literal, so it goes through
                ' EscapeSqlText; numeric codes elsewhere are built from Val results instead.
                If Not AppSession.GetDatabase.TBRegistroExiste("CtrlFin.dbo.Clientes", "Fornecedor = '" & EscapeSqlText(GetProductCodeBox.Text) & "'", True, "CodigoFim") Then
                    Geral.MsgBox("Fornecedor inexistente.", MsgBoxStyle.Exclamation, String.Empty)
                    Call Forms.Foco(GetProductCodeBox, True, True)
                    Exit Sub
                End If

                ' Non-numeric branch text becomes 0 through Val, so the lookup then searches for
                ' Codigo = 0.
                If Not AppSession.GetDatabase.TBRegistroExiste("CtrlFin.dbo.Empresas", "Codigo = " & Val(GetSupplierNameBox.Text), True, "CodigoFim") Then
                    Geral.MsgBox("Número de filial inválido.", MsgBoxStyle.Exclamation, String.Empty)
                    Call Forms.Foco(GetSupplierNameBox, True, True)
                    Exit Sub
                End If

                ' A representative number of 0 means none was given, and the Repfiliais lookup is
                ' skipped.
                If Not Val(RepresentativeTextBox.Text) = 0 Then
                    If Not AppSession.GetDatabase.TBRegistroExiste("CtrlFin.dbo.Repfiliais", "Codigo = " & Val(RepresentativeTextBox.Text), True, "CodigoFim") Then
                        Geral.MsgBox("Número do representante inválido.", MsgBoxStyle.Exclamation, String.Empty)
                        Call Forms.Foco(RepresentativeTextBox, True, True)
                        Exit Sub
                    End If
                End If

                ' With sales representatives enabled, a non-empty GetBranchNameBox needs a nonzero
                ' representative and a RepVendedor row that links that representative to the
                ' trimmed text.
                If AppSession.Session.FeatureFlags.UsesSalesRepresentatives() = True Then
                    If Not Trim(GetBranchNameBox.Text) = String.Empty Then
                        If Val(RepresentativeTextBox.Text) = 0 Then
                            Geral.MsgBox("Número do representante do cliente está vazio.", MsgBoxStyle.Exclamation, String.Empty)
                            Call Forms.Foco(RepresentativeTextBox, True, True)
                            Exit Sub
                        Else
                            Dim representativeNumber As Integer
                            representativeNumber = Val(RepresentativeTextBox.Text)

                            If Not AppSession.GetDatabase.TBRegistroExiste("CtrlFin.dbo.RepVendedor", "RepFilial = " & representativeNumber & " AND Cliente = '" & EscapeSqlText(Trim(GetBranchNameBox.Text)) & "'", True, "CodigoFim") Then
                                Geral.MsgBox("Número do vendedor do cliente inválido.", MsgBoxStyle.Exclamation, String.Empty)
                                Call Forms.Foco(GetBranchNameBox, True, True)
                                Exit Sub
                            End If
                        End If
                    End If
                Else
                    ' With the feature off, any text in GetBranchNameBox is discarded before
                    ' saving, so the header write later stores an empty value for it.
                    If Not Trim(GetBranchNameBox.Text) = String.Empty Then
                        GetBranchNameBox.Text = String.Empty
                    End If
                End If

                Dim returnCode As Integer = Val(GetTotalTextBox.Text)

                ' A rejection here shows no message of its own in this method; only focus is moved
                ' to GetTotalTextBox before leaving.
                If Not AccountingRules.ValidateRecordStatusByTable(returnCode, False, True, TriState.UseDefault, String.Empty) Then
                    Call Forms.Foco(GetTotalTextBox, True, True)
                    Exit Sub
                End If

                Dim storedCode As Integer

                ' If a FornecedorRetorno row already exists for this CodigoFim and supplier,
                ' storedCode takes its Codigo. Otherwise it takes the typed GetTotalTextBox value,
                ' so for a new record the comparison further down always matches.
                If AppSession.GetDatabase.TBRegistroExiste("CtrlFin.dbo.FornecedorRetorno", "CodigoFim = " & Numeros.ValExStr(ReturnCodeTextBox.Text, True) & " AND Fornecedor = '" & EscapeSqlText(GetProductCodeBox.Text) & "'", True, "CodigoFim") Then
                    storedCode = Val(AppSession.GetDatabase.TBLerCampoTabela("Codigo", "CtrlFin.dbo.FornecedorRetorno", "CodigoFim = " & Numeros.ValExStr(ReturnCodeTextBox.Text, True) & " AND Fornecedor = '" & EscapeSqlText(GetProductCodeBox.Text) & "'", False))
                Else
                    storedCode = Val(GetTotalTextBox.Text)
                End If

                Dim rights As ValidationFlags
                ' Rights come from the code already stored, not the typed one. Example: the stored
                ' row has Codigo 7 and the user typed 9, so rights are for 7 and, when not locked,
                ' the check below rejects the change.
                rights = AccessControl.GetRecordRights(storedCode)

                ' When HasWarnings is False, the code is rejected and tab index 4 is selected so
                ' the field is visible before the info message.
                If rights.HasWarnings = False Then
                    GetMainTabControl.SelectedIndex = 4
                    AccessControl.ShowInfo("Código de retorno incorreto.")
                    Call Forms.Foco(GetTotalTextBox, True, True)
                    Exit Sub
                End If

                ' Unless the rights are locked, the return code must match both the stored code
                ' and the Codigo read back from the Empresas row for the chosen branch.
                If rights.IsLocked = False Then
                    If storedCode <> Val(GetTotalTextBox.Text) Then
                        GetMainTabControl.SelectedIndex = 4
                        AccessControl.ShowInfo("Não é possível mudar o código de retorno.")
                        Call Forms.Foco(GetTotalTextBox, True, True)
                        Exit Sub
                    End If

                    If Val(AppSession.GetDatabase.TBLerCampoTabela("Codigo", "CtrlFin.dbo.Empresas", "Codigo = " & Val(GetSupplierNameBox.Text), False)) <> Val(GetTotalTextBox.Text) Then
                        GetMainTabControl.SelectedIndex = 4
                        AccessControl.ShowInfo("Não é possível mudar o código de retorno.")
                        Call Forms.Foco(GetTotalTextBox, True, True)
                        Exit Sub
                    End If
                End If

                ' A bank code of 0 is treated as "no bank" and is not looked up.
                If Not bankCode = 0 Then
                    If Not AppSession.GetDatabase.TBRegistroExiste("CtrlFin.dbo.Banco", "Codigo = " & bankCode, True, "CodigoFim") Then
                        Geral.MsgBox("Código do banco inválido.", MsgBoxStyle.Exclamation, String.Empty)
                        Call Forms.Foco(GetStatusTextBox, True, True)
                        Exit Sub
                    End If
                End If

                ' The start value must be strictly below the GetSubgroupNameBox value. Example: 5
                ' against 30 passes, while 30 against 30 is rejected because the test is >=.
                If Numeros.ValEx(GetRemarksTextBox.Text, 0) >= Numeros.ValEx(GetSubgroupNameBox.Text, 0) Then
                    Geral.MsgBox("Início da data condicináo maior que a de fim para o desconto 1.", MsgBoxStyle.Exclamation, String.Empty)
                    Call Forms.Foco(GetRemarksTextBox, True, True)
                    Exit Sub
                End If

                ' Same rule as the previous check, applied to the second discount start field
                ' against the same GetSubgroupNameBox limit.
                If Numeros.ValEx(GetPeriodNoteBox.Text, 0) >= Numeros.ValEx(GetSubgroupNameBox.Text, 0) Then
                    Geral.MsgBox("Início da data condicináo maior que a de fim para o desconto 2.", MsgBoxStyle.Exclamation, String.Empty)
                    Call Forms.Foco(GetPeriodNoteBox, True, True)
                    Exit Sub
                End If

                ' The discounts grid counts a row as a duplicate on columns 0 and 1 together, and
                ' the events grid on column 0 alone. `OrElse` means the events grid is not checked
                ' once the discounts grid reports a duplicate, and the messages are handed to
                ' HasDuplicate rather than shown here.
                If GetGeneralGrid.HasDuplicate({0, 1}, "Já existem registros duplicados no formulário 'descontos'.", Nothing) OrElse GetRecordGrid.HasDuplicate({0}, "Já existem registros duplicados no formulário 'eventos'.", Nothing) Then
                    Exit Sub
                End If

                ' These flags record whether any occurrence row has generation mode 2 or mode 0 in
                ' column 7. Any other value sets neither flag.
                Dim hasAutomatic, hasManual As Boolean

                hasAutomatic = False
                hasManual = False

                ' A grid with no rows skips the loop, leaving both flags False.
                For i = 0 To GetSearchResultsGrid.Rows - 1
                    If Not IsDate(GetSearchResultsGrid.TextMatrix(i, 0)) Then
                        Geral.MsgBox("É necessário informar uma data válida na linha " & CStr(i + 1) & ".", MsgBoxStyle.Exclamation, String.Empty)
                        GetSearchResultsGrid.Row = i
                        GetSearchResultsGrid.Col = 0
                        Call Forms.Foco(GetSearchResultsGrid, True, True)
                        Exit Sub
                    Else
                        ' `And` binds tighter than `Or`, so a row is rejected when its column 2
                        ' value is negative. It is also rejected when that value is zero, column 1
                        ' lacks "PROVISIONAMENTO" and column 6 is filled. Example: value 0 with
                        ' "PROVISIONAMENTO" in the text passes.
                        If ((Numeros.ValEx(ReportHelper.FormatTwoDecimals(GetSearchResultsGrid.TextMatrix(i, 2), String.Empty), 0) = 0) And InStr(1, GetSearchResultsGrid.TextMatrix(i, 1), "PROVISIONAMENTO", CompareMethod.Text) <= 0) And GetSearchResultsGrid.TextMatrix(i, 6) <> String.Empty Or Numeros.ValEx(ReportHelper.FormatTwoDecimals(GetSearchResultsGrid.TextMatrix(i, 2), String.Empty), 0) < 0 Then
                            Geral.MsgBox("É necessário informar uma seqüência maior que zero na linha " & CStr(i + 1) & ".", MsgBoxStyle.Exclamation, String.Empty)
                            GetSearchResultsGrid.Row = i
                            GetSearchResultsGrid.Col = 2
                            Call Forms.Foco(GetSearchResultsGrid, True, True)
                            Exit Sub
                        End If

                        ' `And` evaluates both sides, so the MovimentosFinanceiro lookup runs even
                        ' for a column 3 value of 0. Only a nonzero code that is not found raises
                        ' the message.
                        If (Val(GetSearchResultsGrid.TextMatrix(i, 3)) <> 0) And Not AppSession.GetDatabase.TBRegistroExiste("CtrlFin.dbo.MovimentosFinanceiro", "Codigo = " & Val(GetSearchResultsGrid.TextMatrix(i, 3)), True, "CodigoFim") Then
                            Geral.MsgBox("Movimento inexistente na linha " & CStr(i + 1) & ".", MsgBoxStyle.Exclamation, String.Empty)
                            GetSearchResultsGrid.Row = i
                            GetSearchResultsGrid.Col = 3
                            Call Forms.Foco(GetSearchResultsGrid, True, True)
                            Exit Sub
                        End If

                        Dim generationMode As Double
                        generationMode = Val(GetSearchResultsGrid.TextMatrix(i, 7))

                        ' Column 7 is read as a number. Example: "2" sets hasAutomatic, "0" or
                        ' empty text sets hasManual, and "1" sets neither.
                        If generationMode = 2 Then
                            hasAutomatic = True
                        Else
                            If generationMode = 0 Then
                                hasManual = True
                            End If
                        End If
                    End If
                Next

                ' Occurrence rows of mode 2 and mode 0 cannot be saved together. Tab 3 is selected
                ' only when that page reports itself visible.
                If hasAutomatic And hasManual Then
                    Geral.MsgBox("Há também compromissos programados gerados automaticamente na aba 'ocorrências'.", MsgBoxStyle.Exclamation, String.Empty)
                    If GetMainTabControl.TabPages(3).Visible Then GetMainTabControl.SelectedIndex = 3
                    GetSearchResultsGrid.Col = 7
                    Call Forms.Foco(GetSearchResultsGrid, True, True)
                    Exit Sub
                End If

                ' Discount grid columns used below are 0 (supplier code), 1 (days), 3 (date) and 4
                ' (percentage).
                For i = 0 To GetGeneralGrid.Rows - 1
                    If Not IsDate(GetGeneralGrid.TextMatrix(i, 3)) Then
                        Geral.MsgBox("É necessário informar uma data válida na linha " & CStr(i + 1) & ".", MsgBoxStyle.Exclamation, String.Empty)

                        ' The tab switch and focus happen only when tab page 1 is visible, but the
                        ' grid's Row and Col are set to the bad cell either way.
                        If GetMainTabControl.TabPages(1).Visible Then
                            GetMainTabControl.SelectedIndex = 1
                            Call Forms.Foco(GetGeneralGrid, True, True)
                        End If

                        GetGeneralGrid.Row = i
                        GetGeneralGrid.Col = 3
                        Exit Sub
                    Else
                        ' A percentage of zero or below is rejected. Example: "0,00" or an empty
                        ' cell fails, while "2,50" passes.
                        If Numeros.ValEx(ReportHelper.FormatTwoDecimals(GetGeneralGrid.TextMatrix(i, 4), String.Empty), 0) <= 0 Then
                            Geral.MsgBox("É necessário informar um percentual de desconto válido na linha " & CStr(i + 1) & ".", MsgBoxStyle.Exclamation, String.Empty)

                            If GetMainTabControl.TabPages(1).Visible Then
                                GetMainTabControl.SelectedIndex = 1
                                Call Forms.Foco(GetGeneralGrid, True, True)
                            End If

                            GetGeneralGrid.Row = i
                            GetGeneralGrid.Col = 4
                            Exit Sub
                        End If

                        If (Val(ReportHelper.FormatTwoDecimals(GetGeneralGrid.TextMatrix(i, 1), String.Empty)) <= 0) And (CLng(Numeros.ValEx(ReportHelper.FormatTwoDecimals(GetGeneralGrid.TextMatrix(i, 4), String.Empty), 0)) Or IsDate(GetGeneralGrid.TextMatrix(i, 3))) Then
                            Geral.MsgBox("É necessário informar uma duração do desconto em dias órongos válida na linha " & CStr(i + 1) & ".", MsgBoxStyle.Exclamation, String.Empty)

                            If GetMainTabControl.TabPages(1).Visible Then
                                GetMainTabControl.SelectedIndex = 1
                                Call Forms.Foco(GetGeneralGrid, True, True)
                            End If

                            GetGeneralGrid.Row = i
                            GetGeneralGrid.Col = 1
                            Exit Sub
                        Else
                            If (Val(ReportHelper.FormatTwoDecimals(GetGeneralGrid.TextMatrix(i, 1), String.Empty)) <= 0) And Not Trim(ReportHelper.FormatTwoDecimals(GetGeneralGrid.TextMatrix(i, 0), String.Empty)) = String.Empty Then
                                Geral.MsgBox("É necessário informar uma duração do desconto em dias órongos válida na linha " & CStr(i + 1) & ".", MsgBoxStyle.Exclamation, String.Empty)

                                If GetMainTabControl.TabPages(1).Visible Then
                                    GetMainTabControl.SelectedIndex = 1
                                    Call Forms.Foco(GetGeneralGrid, True, True)
                                End If

                                GetGeneralGrid.Row = i
                                GetGeneralGrid.Col = 1
                                Exit Sub
                            End If
                        End If
                    End If
                Next

                ' Event grid rows need a date in column 0 and a value above zero in column 1. A
                ' nonzero movement code in column 2 must also exist in MovimentosFinanceiro.
                For i = 0 To GetRecordGrid.Rows - 1
                    If Not IsDate(GetRecordGrid.TextMatrix(i, 0)) Then
                        Geral.MsgBox("É necessário informar uma data válida na linha " & CStr(i + 1) & ".", MsgBoxStyle.Exclamation, String.Empty)
                        GetRecordGrid.Row = i
                        GetRecordGrid.Col = 0
                        Call Forms.Foco(GetRecordGrid, True, True)
                        Exit Sub
                    Else
                        If Numeros.ValEx(ReportHelper.FormatTwoDecimals(GetRecordGrid.TextMatrix(i, 1), String.Empty), 0) <= 0 Then
                            Geral.MsgBox("É necessário informar uma seqüância maior que zero na linha " & CStr(i + 1) & ".", MsgBoxStyle.Exclamation, String.Empty)
                            GetRecordGrid.Row = i
                            GetRecordGrid.Col = 1
                            Call Forms.Foco(GetRecordGrid, True, True)
                            Exit Sub
                        Else
                            If (Val(GetRecordGrid.TextMatrix(i, 2)) <> 0) And Not AppSession.GetDatabase.TBRegistroExiste("CtrlFin.dbo.MovimentosFinanceiro", "Codigo = " & Val(GetRecordGrid.TextMatrix(i, 2)), True, "CodigoFim") Then
                                Geral.MsgBox("Movimento inexistente na linha " & CStr(i + 1) & ".", MsgBoxStyle.Exclamation, String.Empty)
                                GetRecordGrid.Row = i
                                GetRecordGrid.Col = 2
                                Call Forms.Foco(GetRecordGrid, True, True)
                                Exit Sub
                            End If
                        End If
                    End If
                Next

                ' The filter deliberately ends with "CodigoFim = ", and each use appends the
                ' return code, so one prefix serves every FornecedorRetorno and FornecedorRetornoR
                ' call below.
                Dim supplierFilter As String
                supplierFilter = "Fornecedor = '" & EscapeSqlText(GetProductCodeBox.Text) & "' AND CodigoFim = "

                ' Saving goes ahead while `_isLoading` is set, when the record already exists (an
                ' update), or when AccountingRules.CanAddQuantity allows another one for this
                ' branch. If none holds, the handler ends here with no message. `OrElse` skips
                ' both lookups once `_isLoading` is True.
                If _isLoading OrElse (AppSession.GetDatabase.TBRegistroExiste("CtrlFin.dbo.FornecedorRetorno", supplierFilter & Numeros.ValExStr(ReturnCodeTextBox.Text, True), True, "CodigoFim") OrElse AccountingRules.CanAddQuantity(Val(GetSupplierNameBox.Text), Numeros.ValEx(GetCodeFromText.Text, 0))) Then
                    ' A nonzero key in GetPeriodTextBox is refused when ClientesHist already holds
                    ' it with the same representative, branch text, supplier and return code. A
                    ' key of 0 skips the lookup.
                    If Numeros.ValBigInt(GetPeriodTextBox.Text) <> 0 AndAlso AppSession.GetDatabase().TBRegistroExiste("CtrlFin.dbo.ClientesHist", "Codigo = " & Numeros.ValBigInt(GetPeriodTextBox.Text) & " AND NumFilialTrab = " & Val(RepresentativeTextBox.Text) & " AND Cliente = '" & EscapeSqlText(GetBranchNameBox.Text) & "' AND Fornecedor = '" & EscapeSqlText(GetProductCodeBox.Text) & "' AND CodigoFim = '" & Numeros.ValExStr(ReturnCodeTextBox.Text, True) & "'", True, "CodigoFim") Then
                        ' Pending window messages are processed before the message box, and
                        ' nothing is written on this path.
                        Application.DoEvents()
                        Geral.MsgBox("Chave " & Numeros.ValBigInt(GetPeriodTextBox.Text) & " já está cadastrada.", MsgBoxStyle.Exclamation, String.Empty)
                        Me.Enabled = True
                    Else
                        ' The form is disabled for the whole write sequence. Both paths out of
                        ' this block, the failed header write and the normal end, set Enabled back
                        ' to True.
                        Me.Enabled = False

                        ' While the info flag is gray and the record exists, ReuseCheck is ticked
                        ' just around the AddNewRecord call, so that handler runs with the box
                        ' checked. The box is then cleared again.
                        If GetInfoFlag.IsGray AndAlso AppSession.GetDatabase.TBRegistroExiste("CtrlFin.dbo.FornecedorRetorno", supplierFilter & Numeros.ValExStr(ReturnCodeTextBox.Text, True), True, "CodigoFim") Then
                            CType(ReuseCheck, System.Windows.Forms.CheckBox).Checked = True
                            AddNewRecord(GetNewButton, New System.EventArgs())
                            CType(ReuseCheck, System.Windows.Forms.CheckBox).Checked = False
                        End If

                        ' Column names and values are paired only by position, 33 of each.
                        ' Example: the 19th name "CodigoFim" takes the return code and the 20th
                        ' "Fornecedor" takes GetProductCodeBox.Text. Adding a column means
                        ' inserting its value at the same index. The Aplicacao value is 2 when all
                        ' items are checked and otherwise the PartialCheck state.
                        IsConfirmed = AppSession.GetDatabase.TBGravaRegistro("CtrlFin.dbo.FornecedorRetorno", {"Chave", "Cliente", "Mensagem", "DataContato", "HoraContato", "Hora", "Data", "DataCadastro", "DataMovimento", "HoraMovimento", "HoraCadastro", "Situaicao", "Motivo", "Nome", "DescricaoConta", "DescricaoPortador", "TempoCompromisso", "NomeRepresentante", "CodigoFim", "Fornecedor", "NumFilialTrab", "Filial", "Representante", "Vendedor", "Banco", "Agencia", "DtCadastro", "Codigo", "FimCadastro", "Aplicacao", "DescontoFornec", "DescontoFornec2", "NomeFantasia"}, {Numeros.ValBigInt(GetPeriodTextBox.Text), GetExportCheck.Checked, LastUpdatePicker.Value, GetPrintDetailsCheck.Checked, GetPeriodEndPicker.Value, GetPrintTotalsCheck.Checked, GetPeriodDuePicker.Value, LastAccessCheck.Checked, GetDueDatePicker.Value, InactiveCheck.Checked, GetIssueDatePicker.Value, ReportHelper.FormatTwoDecimals(Numeros.ValEx(GetStatusFilterText.Text, 0), String.Empty), GetStartDatePicker2.Value, DataHora.ConvHoraDecimal(ContactTimePicker.GetTime(), False, False, String.Empty), GetConfirmCheck.Checked, GetPrintHeaderCheck.Checked, FinancialUpdatePicker.Value, bankCode, Numeros.ValExStr(ReturnCodeTextBox.Text, True), GetProductCodeBox.Text, GetStartDatePicker.Value, GetEndDatePicker.Value, GetGroupCodeText.Text, GetProductNoteText.Text, Trim(GetBranchNameBox.Text), Val(RepresentativeTextBox.Text), Val(GetSupplierNameBox.Text), Val(GetTotalTextBox.Text), Numeros.ValEx(ReportHelper.FormatTwoDecimals(GetSubgroupNameBox.Text, String.Empty), 0), Numeros.ValEx(ReportHelper.FormatTwoDecimals(GetRemarksTextBox.Text, String.Empty), 0), Numeros.ValEx(ReportHelper.FormatTwoDecimals(GetPeriodNoteBox.Text, String.Empty), 0), If(GetAllItemsCheck.Checked, 2, PartialCheck.Checked), Numeros.ValEx(ReportHelper.FormatTwoDecimals(ExtraDiscountTextBox.Text, String.Empty), 0)}, supplierFilter & Numeros.ValExStr(ReturnCodeTextBox.Text, True), Not IsPreviewOn, True, "CtrlFin.dbo.OperadoresAlt", "tag", Not IsPreviewOn, False, False, String.Empty, String.Empty)

                        ' A failed header write stops before any child table is touched, so
                        ' discounts and entries stay as they were.
                        If IsConfirmed = False Then
                            Me.Enabled = True
                            Exit Sub
                        End If

                        ' All discount rows for this supplier and return code are deleted first.
                        ' Rewriting them from the grid then leaves no stale row for a line the
                        ' user removed.
                        Call AppSession.GetDatabase.TBApagaRegistro("CtrlFin.dbo.FornecedorRetornoR", supplierFilter & Numeros.ValExStr(ReturnCodeTextBox.Text, True), False, True, True, "CtrlFin.dbo.OperadoresAlt", String.Empty, String.Empty)

                        Dim supplierCode As String

                        For i = 0 To GetGeneralGrid.Rows - 1
                            ' An empty column 0 falls back to the record's own supplier, and the
                            ' result is trimmed and upper-cased. Example: " ab1 " becomes "AB1"; a
                            ' blank cell becomes GetProductCodeBox.Text in upper case.
                            supplierCode = UCase(Trim(If(Trim(GetGeneralGrid.TextMatrix(i, 0)) = String.Empty, GetProductCodeBox.Text, Trim(GetGeneralGrid.TextMatrix(i, 0)))))

                            ' The match filter includes the days and the supplier code, so two
                            ' grid rows with the same pair target the same row. The duplicate
                            ' check on columns 0 and 1 earlier keeps that from happening.
                            Call AppSession.GetDatabase.TBGravaRegistro("CtrlFin.dbo.FornecedorRetornoR", {"Fornecedor", "CodigoFim", "DescontoDiasCorridos", "CodigoFornecedor", "DataCadastro", "DescontoPercentual"}, {GetProductCodeBox.Text, Numeros.ValExStr(ReturnCodeTextBox.Text, True), Val(GetGeneralGrid.TextMatrix(i, 1)), supplierCode, Formatacao.Formata_Data(GetGeneralGrid.TextMatrix(i, 3), 3, False), Numeros.ValEx(ReportHelper.FormatTwoDecimals(GetGeneralGrid.TextMatrix(i, 4), String.Empty), 0)}, "CodigoFim = " & Numeros.ValExStr(ReturnCodeTextBox.Text, True) & " AND Fornecedor = '" & EscapeSqlText(GetProductCodeBox.Text) & "' AND DescontoDiasCorridos = " & Val(GetGeneralGrid.TextMatrix(i, 1)) & " AND CodigoFornecedor = '" & EscapeSqlText(supplierCode) & "'", False, True, "CtrlFin.dbo.OperadoresAlt", "tag", True, True, False, String.Empty, String.Empty)
                        Next

                        ' A `_lastOpenedDate` on or before the cutoff literal is treated as unset,
                        ' which includes a Date field never assigned. In that case it takes the
                        ' end date, and that value is written to DataUltimaAlteracaoFin once.
                        If _lastOpenedDate <= #1/1/1753# Then
                            _lastOpenedDate = GetEndDatePicker.Value
                            Call AppSession.GetDatabase.TBGravaRegistro("CtrlFin.dbo.FornecedorRetorno", {"DataUltimaAlteracaoFin"}, {_lastOpenedDate}, supplierFilter & Numeros.ValExStr(ReturnCodeTextBox.Text, True), False, True, "CtrlFin.dbo.OperadoresAlt", "tag", True, False, False, String.Empty, String.Empty)
                        End If

                        ' When `_amount` holds no positive value, it is set from
                        ' GetSubgroupNameBox and DescontoFornec is written again with that amount.
                        If _amount <= 0 Then
                            _amount = CDec(Numeros.ValEx(GetSubgroupNameBox.Text, 0))
                            Call AppSession.GetDatabase.TBGravaRegistro("CtrlFin.dbo.FornecedorRetorno", {"DescontoFornec"}, {_amount}, supplierFilter & Numeros.ValExStr(ReturnCodeTextBox.Text, True), False, True, "CtrlFin.dbo.OperadoresAlt", "tag", True, False, False, String.Empty, String.Empty)
                        End If

                        Dim headerCode As Integer
                        ' The Codigo of the Status 1 header is read before the deletes below,
                        ' because that row is gone afterwards. It is then passed as the header
                        ' code to every occurrence entry registered next.
                        headerCode = Val(AppSession.GetDatabase.TBLerCampoTabela("Codigo", "CtrlFin.dbo.AntecCliCab", "Status = " & 1 & " AND Cliente = '" & EscapeSqlText(GetProductCodeBox.Text) & "' AND CodigoFim = '" & Numeros.ValExStr(ReturnCodeTextBox.Text, True) & "'", False))
                        Call AppSession.GetDatabase.TBApagaRegistro("CtrlFin.dbo.AntecCliCab", "Status = " & 1 & " AND Cliente = '" & EscapeSqlText(GetProductCodeBox.Text) & "' AND CodigoFim = '" & Numeros.ValExStr(ReturnCodeTextBox.Text, True) & "'", False, True, True, "CtrlFin.dbo.OperadoresAlt", String.Empty, String.Empty)
                        ' Status 14 headers are removed as well, because the events grid below
                        ' re-registers them as entry kind 14.
                        Call AppSession.GetDatabase.TBApagaRegistro("CtrlFin.dbo.AntecCliCab", "Status = " & 14 & " AND Cliente = '" & EscapeSqlText(GetProductCodeBox.Text) & "' AND CodigoFim = '" & Numeros.ValExStr(ReturnCodeTextBox.Text, True) & "'", False, True, True, "CtrlFin.dbo.OperadoresAlt", String.Empty, String.Empty)

                        For i = 0 To GetSearchResultsGrid.Rows - 1
                            ' `And` binds before `Or`, so a row is registered when its column 1
                            ' text contains none of "aten", "fone" or "cal" (case-insensitive), or
                            ' when column 6 is empty. Example: "Contato fone" with column 6 filled
                            ' is skipped, but the same text with column 6 empty is registered.
                            If InStr(1, GetSearchResultsGrid.TextMatrix(i, 1), "aten", CompareMethod.Text) <= 0 And InStr(1, GetSearchResultsGrid.TextMatrix(i, 1), "fone", CompareMethod.Text) <= 0 And InStr(1, GetSearchResultsGrid.TextMatrix(i, 1), "cal", CompareMethod.Text) <= 0 Or GetSearchResultsGrid.TextMatrix(i, 6) = String.Empty Then
                                ' CDate on column 0 relies on the IsDate check made earlier in the
                                ' validation loop. The row index i and the trimmed column 6 and
                                ' column 7 values go along with each entry.
                                BillingCalculator.RegisterEntry(GetSearchResultsGrid.TextMatrix(i, 1), Numeros.ValEx(ReportHelper.FormatTwoDecimals(GetSearchResultsGrid.TextMatrix(i, 2), String.Empty), 0), "", True, CType(1, EntryKind), GetProductCodeBox.Text, Numeros.ValExStr(ReturnCodeTextBox.Text, True), Val(GetSupplierNameBox.Text), 0, Val(GetSearchResultsGrid.TextMatrix(i, 3)), CDate(GetSearchResultsGrid.TextMatrix(i, 0)), True, 0, i, 0, String.Empty, 0, String.Empty, bankCode, True, headerCode, Trim(GetSearchResultsGrid.TextMatrix(i, 6)), Val(GetSearchResultsGrid.TextMatrix(i, 7)))
                            End If
                        Next

                        For i = 0 To GetRecordGrid.Rows - 1
                            ' Every events row is registered as a "PROVISIONAMENTO" entry of kind
                            ' 14 with header code -1, unlike occurrence rows, which carry the
                            ' Status 1 header.
                            BillingCalculator.RegisterEntry("PROVISIONAMENTO", Numeros.ValEx(ReportHelper.FormatTwoDecimals(GetRecordGrid.TextMatrix(i, 1), String.Empty), 0), String.Empty, False, CType(14, EntryKind), GetProductCodeBox.Text, Numeros.ValExStr(ReturnCodeTextBox.Text, True), Val(GetSupplierNameBox.Text), 0, Val(GetRecordGrid.TextMatrix(i, 2)), CDate(GetRecordGrid.TextMatrix(i, 0)), True, 0, i, 0, String.Empty, 0, String.Empty, bankCode, True, -1, String.Empty, CType(0, ChoiceMode))
                        Next

                        ' The sequence is updated only when the representative number is above
                        ' zero, the branch text is non-empty and the key in GetPeriodTextBox is
                        ' above zero.
                        If Val(RepresentativeTextBox.Text) > 0 AndAlso Not Trim(GetBranchNameBox.Text) = String.Empty AndAlso Val(GetPeriodTextBox.Text) > 0 Then
                            Call BillingCalculator.UpdateSequence(Val(RepresentativeTextBox.Text), Val(GetPeriodTextBox.Text))
                        End If

                        If Not GetProductCodeBox.Text = String.Empty Then
                            ' A failure here only shows a message. The save is not undone, and the
                            ' steps below still run.
                            If Not AppSession.GetDatabase.TBAlteraRegistro("CtrlFin.dbo.Clientes", "FornecedorFim = " & Numeros.ValExStr(ReturnCodeTextBox.Text, True), "Fornecedor = '" & EscapeSqlText(GetProductCodeBox.Text) & "' AND CodigoFim = " & Numeros.ValExStr(ReturnCodeTextBox.Text, True), True, String.Empty) Then Geral.MsgBox("Falha ao tentar atualizar última data de alteração financeira do Fornecedor/Retorno selecionado.", MsgBoxStyle.Exclamation, String.Empty)
                        End If

                        ' The form leaves edit mode and recalculates totals only after all table
                        ' writes have been issued.
                        Call UpdateEditState(False)
                        Call RefreshTotals(False)
                        Me.Enabled = True
                        ' OK is signalled when IsConfirmed is True. Otherwise PARTIAL is signalled
                        ' if the flag was gray, or ERROR if it was not.
                        GetInfoFlag.Signal(If(IsConfirmed = True, InfoFlag.Flags.OK, If(GetInfoFlag.IsGray, InfoFlag.Flags.PARTIAL, InfoFlag.Flags.ERROR)))
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Doubles each single quote so the text can sit inside a quoted SQL literal. Example: "A'B"
    ''' becomes "A''B". An empty string is returned unchanged.
    ''' </summary>
    Private Shared Function EscapeSqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

End Class
