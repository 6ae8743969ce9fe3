Imports NORRARA
Imports NORRARA.Dados
Imports NORRARA.Visual
Imports NORRARA.Visual.Forms
Imports NORRARA.Visual.Telas

Partial Public NotInheritable Class SearchForm4
    Inherits Form

    Private Function CalculatePercentage(ByVal total As Double, ByVal rate As Double, ByRef optionPercent As Double) As Double
        Dim optionSum As Double, flagSum As Double, row As Integer, amount As Double, parentCode As String = String.Empty
        Dim threshold As Double, level As Short
        CalculatePercentage = 0 : optionPercent = 0 : flagSum = 0 : optionSum = 0
        If total > 0 Then
            For row = 0 To GridColumns.Rows - 1
                If Val(GridColumns.TextMatrix(row, 1)) = 0 Then
                    amount = Numeros.ValEx(GridColumns.TextMatrix(row, 10))
                    FindParentCode(row, parentCode, level)
                    If AccountingRules.ResolveFlagValue(parentCode, level, False) Then flagSum += amount
                    If AccountingRules.IsOptionEnabled(parentCode, level) Then optionSum += amount
                End If
            Next
            If Numeros.ValEx(VisualTextBox9.Text) > 0 Then
                flagSum = Numeros.CalculaPercentual(flagSum, Numeros.ValEx(VisualTextBox9.Text), True, False) : If optionSum > 0 Then optionSum = Numeros.CalculaPercentual(optionSum, Numeros.ValEx(VisualTextBox9.Text), True, False)
            End If
            amount = Numeros.ValEx(FreightTextBox.Text) + Numeros.ValEx(VisualTextBox12.Text) + Numeros.ValEx(VisualTextBox13.Text)
            If flagSum > 0 Then flagSum += amount
            threshold = 667
            If rate = 1 Then threshold = 1000
            If optionSum >= threshold Then
                optionSum += amount : optionPercent = Numeros.CalculaPercentual(optionSum, rate, False, False) : If optionPercent < 10 Then optionPercent = 0 : optionSum = 0
            Else
                optionSum = 0 : optionPercent = 0
            End If
            CalculatePercentage = Numeros.CalculaPercentual(flagSum, total, False, False)
        End If
    End Function

    Private Sub ApplyDialogSelection()
        If Val(AlertButton.Tag) = 1 Then
            If FormStateHelpers.ShowOrActivateForm(My.Forms.ReportForm3, False, False, True, True, StringResources.GetCachedString(1276643613), DialogMode.alteracao, Nothing) Then
                Application.DoEvents() : My.Forms.ReportForm3.GetCategoryComboBox().SelectedIndex = 0
                My.Forms.ReportForm3.ResetFilters(True, True) : My.Forms.ReportForm3.GetMinValueTextBox().Text = NotesTextBox.Text
                Application.DoEvents() : My.Forms.ReportForm3.RefreshLayout()
            End If
        End If
    End Sub

    Private Function PickAndFillItem() As Boolean
        Dim picked As Boolean = False, selector As frmSelecionar = New frmSelecionar
        selector.Hide() : selector.ObrigarSelecionarUmItem = True
        Dim database As BaseDadosX = AppSession.GetDatabase()
        Dim loaded As Boolean = selector.PassarSQL(database,
            StringResources.GetCachedString(1277148040) & Val(ValueTextBox.Text) & StringResources.GetCachedString(1277147342) & Replace(SearchKeyTextBox.Text, "'", "''") & StringResources.GetCachedString(1277147188), False)
        AppSession.SetDatabase(database)
        If loaded Then
            selector.ConfiguraForm(StringResources.GetCachedString(1277147212), StringResources.GetCachedString(1277147534) & Val(ValueTextBox.Text) & StringResources.GetCachedString(1277147602) & SearchKeyTextBox.Text & StringResources.GetCachedString(1276952463), False, False)
            selector.ShowDialog()
            If selector.Ok Then
                If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm3, False, False, True, True, StringResources.GetCachedString(1276643613), DialogMode.codigo, Nothing) Then
                    My.Forms.RecordEditForm3.SetLoading(True)
                    My.Forms.RecordEditForm3.GetProductCodeBox().Text = selector.DadosSelecao(selector.GridSelecao.Row, 1)
                    My.Forms.RecordEditForm3.GetQuantityBox().Text = Numeros.ValEx(selector.DadosSelecao(selector.GridSelecao.Row, 2))
                    My.Forms.RecordEditForm3.SetLoading(False)
                    My.Forms.RecordEditForm3.LoadRecord() : My.Forms.RecordEditForm3.BringToFront() : My.Forms.RecordEditForm3.Select() : picked = True
                End If
            End If
        Else : NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277147425), MsgBoxStyle.Exclamation, String.Empty)
        End If
        selector = Nothing
        PickAndFillItem = picked
    End Function

    Private Sub EditFilter()
        If _calcScope.IsCancelled Then
            My.Forms.InvoiceDetailsForm.Initialize(False) : My.Forms.InvoiceDetailsForm.LoadValues(_calcScope.Number, _calcScope.IssueDate, _calcScope.AuthorizationDate, _calcScope.AccessKey, _calcScope.Protocol, _calcScope.Total, _calcScope.Status, _calcScope.Tax, _calcScope.Environment,
                StringResources.GetCachedString(1277135745) & SearchKeyTextBox.Text & StringResources.GetCachedString(1277147482) & Val(ValueTextBox.Text))
            My.Forms.InvoiceDetailsForm.ShowDialog()
            If My.Forms.InvoiceDetailsForm.Confirmed Then
                _calcScope.Number = My.Forms.InvoiceDetailsForm.Number : _calcScope.IssueDate = My.Forms.InvoiceDetailsForm.IssueDate : _calcScope.AuthorizationDate = My.Forms.InvoiceDetailsForm.AuthorizationDate : _calcScope.AccessKey = My.Forms.InvoiceDetailsForm.AccessKey : _calcScope.Protocol = My.Forms.InvoiceDetailsForm.Protocol : _calcScope.Total = My.Forms.InvoiceDetailsForm.Total : _calcScope.Status = My.Forms.InvoiceDetailsForm.Status : _calcScope.Tax = My.Forms.InvoiceDetailsForm.Tax : _calcScope.Environment = My.Forms.InvoiceDetailsForm.Environment
            End If

            My.Forms.InvoiceDetailsForm = Nothing
        Else : NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277147412), MsgBoxStyle.Exclamation, String.Empty)
        End If
    End Sub

    Private Sub SaveDocument()
        Dim recordExists As Boolean, sameRecordExists As Boolean, row As Short, errorText As String, cancelled As Boolean = False
        My.Forms.ActivationDialog.Initialize(False) : My.Forms.ActivationDialog.ReferenceDate = DatePicker.Value : My.Forms.ActivationDialog.IsActive = _documentSettings.IsActive : My.Forms.ActivationDialog.IsDeleted = _documentSettings.IsDeleted : My.Forms.ActivationDialog.CreatedBy = _documentSettings.CreatedBy : My.Forms.ActivationDialog.Gift = _documentSettings.Gift : My.Forms.ActivationDialog.ExpiresAt = _documentSettings.ExpiresAt : My.Forms.ActivationDialog.Notes = _documentSettings.Notes
        recordExists = AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276870961) & Replace(SearchKeyTextBox.Text, "'", "''") & StringResources.GetCachedString(1276870915) & Val(ValueTextBox.Text), True, StringResources.GetCachedString(1276682617))
        My.Forms.ActivationDialog.SortValue = Val(SortCombo.Text)
        For row = 0 To ResultGrid.Rows - 1
            If IsDate(ResultGrid.TextMatrix(row, 0)) Then My.Forms.ActivationDialog.SetRowDate(row + 1, ResultGrid.TextMatrix(row, 0))
        Next : My.Forms.ActivationDialog.CreatedAt = _documentSettings.CreatedAt
        Do
            My.Forms.ActivationDialog.ShowDialog()
            If My.Forms.ActivationDialog.Confirmed Then
                If ValidateDate(My.Forms.ActivationDialog.IsActive, My.Forms.ActivationDialog.IsDeleted, My.Forms.ActivationDialog.CreatedAt) Then
                    recordExists = AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276870961) & Replace(SearchKeyTextBox.Text, "'", "''") & StringResources.GetCachedString(1276870915) & Val(ValueTextBox.Text), True, StringResources.GetCachedString(1276682617))
                    sameRecordExists = AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276870961) & Replace(SearchKeyTextBox.Text, "'", "''") & StringResources.GetCachedString(1276870915) & Val(ValueTextBox.Text) & StringResources.GetCachedString(1277150890) & If(My.Forms.ActivationDialog.IsActive, 1, 0) & StringResources.GetCachedString(1277150854) & If(My.Forms.ActivationDialog.IsDeleted, 1, 0) & StringResources.GetCachedString(1277150950) & AppSession.GetDatabase().CDataDB(My.Forms.ActivationDialog.CreatedAt, True) & StringResources.GetCachedString(1277150973) & Replace(LCase(Trim(My.Forms.ActivationDialog.CreatedBy)), "'", "''") & StringResources.GetCachedString(1277150754) & My.Forms.ActivationDialog.Gift & StringResources.GetCachedString(1277150780) & AppSession.GetDatabase().CDataDB(My.Forms.ActivationDialog.ExpiresAt, True) & StringResources.GetCachedString(1277150749) & Replace(LCase(Trim(My.Forms.ActivationDialog.Notes)), "'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617))
                    If Not (recordExists And Not sameRecordExists) OrElse Geral.MsgBox_Pergunta(StringResources.GetCachedString(1277150788), MsgBoxStyle.OkOnly, String.Empty) Then
                        Exit Do
                    End If
                End If
            Else : cancelled = True : Exit Do
            End If
        Loop
        If Not cancelled Then
            _documentSettings.IsActive = My.Forms.ActivationDialog.IsActive : _documentSettings.IsDeleted = My.Forms.ActivationDialog.IsDeleted : _documentSettings.CreatedAt = My.Forms.ActivationDialog.CreatedAt : _documentSettings.CreatedBy = My.Forms.ActivationDialog.CreatedBy : _documentSettings.Gift = My.Forms.ActivationDialog.Gift : _documentSettings.ExpiresAt = My.Forms.ActivationDialog.ExpiresAt : _documentSettings.Notes = My.Forms.ActivationDialog.Notes
            If recordExists And Not sameRecordExists Then
                errorText = String.Empty
                AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1277144989), {StringResources.GetCachedString(1277123082), StringResources.GetCachedString(1277123100), StringResources.GetCachedString(1277123194), StringResources.GetCachedString(1277123151), StringResources.GetCachedString(1277123160), StringResources.GetCachedString(1277123503), StringResources.GetCachedString(1277123462)}, {CStr(If(_documentSettings.IsActive, 1, 0)), CStr(If(_documentSettings.IsDeleted, 1, 0)), CStr(_documentSettings.CreatedAt), Trim(_documentSettings.CreatedBy), Trim(_documentSettings.Notes), CStr(_documentSettings.Gift), CStr(_documentSettings.ExpiresAt)}, StringResources.GetCachedString(1276870961) & Replace(SearchKeyTextBox.Text, "'", "''") & StringResources.GetCachedString(1276870915) & Val(ValueTextBox.Text), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, errorText)
                AccountingRules.DeleteRecordByKey(StringResources.GetCachedString(1277015593) & CStr(RecordKind.Servico) & StringResources.GetCachedString(1277015612) & Val(ValueTextBox.Text) & StringResources.GetCachedString(1277127831) & Replace(SearchKeyTextBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), True)
                If Not _documentSettings.IsActive OrElse (_documentSettings.IsActive AndAlso _documentSettings.IsDeleted) Then
                    For row = 0 To GridColumns.Rows - 1
                        If Val(GridColumns.TextMatrix(row, 1)) = 0 Then
                            If Not ActiveOnlyBox.Checked Then
                                AccountingRules.ValidateAndSaveRecord(If(LCase(Trim(QuickSearchTextBox.Text)) = StringResources.GetCachedString(1277118821), StringResources.GetCachedString(1276989742), StringResources.GetCachedString(1277092327)) & StringResources.GetCachedString(1277127917), Numeros.ValEx(GridColumns.TextMatrix(row, 7)), GridColumns.TextMatrix(row, 2), GridColumns.TextMatrix(row, 6), String.Empty,
                                LCase(Trim(QuickSearchTextBox.Text)) = StringResources.GetCachedString(1277118821), RecordKind.Servico, SearchKeyTextBox.Text, Val(ValueTextBox.Text), CInt(Val(NotesTextBox.Text)), _documentSettings.CreatedAt, True, True, False, CInt(Val(TextBoxCode.Text)), 0)
                            End If
                        End If
                    Next
                End If
            End If
            If recordExists Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277151164), MsgBoxStyle.Information, String.Empty)
            Else : RecalculateTotals(False)
            End If
        End If
        My.Forms.ActivationDialog = Nothing : Me.BringToFront() : Foco(Me, True, True)
    End Sub

    Private Sub OpenRegistrationEditor()
        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276823411) & Val(ValueTextBox.Text) & StringResources.GetCachedString(1276871736) & Replace(SearchKeyTextBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
            If AccessControl.CheckAccess(StringResources.GetCachedString(1276643613), StringResources.GetCachedString(1276644140), DialogMode.consulta, True, String.Empty, False) AndAlso AccessControl.CheckAccess(StringResources.GetCachedString(1276646610), StringResources.GetCachedString(1276644140), DialogMode.consulta, True, String.Empty, False) Then
                My.Forms.RegistrationForm.Initialize(StringResources.GetCachedString(1277151231), False) : My.Forms.RegistrationForm.GetTypeComboBox().SelectedIndex = 0 : My.Forms.RegistrationForm.GetKeyBox().Text = SearchKeyTextBox.Text
                My.Forms.RegistrationForm.GetValueBox().Text = ValueTextBox.Text : My.Forms.RegistrationForm.GetNotesBox().Text = NotesTextBox.Text
                My.Forms.RegistrationForm.ShowDialog() : My.Forms.RegistrationForm = Nothing
            End If
        Else : NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277135876), MsgBoxStyle.Exclamation, String.Empty)
        End If
    End Sub

    Private Function SumUnclassifiedRows() As Double
        Dim total As Double = 0
        Dim afterMarker As Boolean = False, level As Short
        For row As Integer = 0 To GridColumns.Rows - 1
            level = Val(GridColumns.TextMatrix(row, 1))
            If afterMarker And level = CShort(0) Then
                total += Numeros.ValEx(GridColumns.TextMatrix(row, 10)) + Numeros.ValEx(GridColumns.TextMatrix(row, 35)) + Numeros.ValEx(GridColumns.TextMatrix(row, 29))
            ElseIf level = CShort(1) Then
                afterMarker = True
            End If
        Next
        total = total + Numeros.ValEx(FreightTextBox.Text) + Numeros.ValEx(VisualTextBox12.Text) + Numeros.ValEx(VisualTextBox13.Text) : SumUnclassifiedRows = total
    End Function

    Private Function SumUntilSecondMarker() As Double
        Dim total As Double = 0, counted As Boolean = False, level As Short
        For row As Integer = 0 To GridColumns.Rows - 1
            level = Val(GridColumns.TextMatrix(row, 1))
            If level = 0 Then total += Numeros.ValEx(GridColumns.TextMatrix(row, 10)) + Numeros.ValEx(GridColumns.TextMatrix(row, 35)) + Numeros.ValEx(GridColumns.TextMatrix(row, 29)) : counted = True
            If level = 1 And counted Then Exit For
        Next : total = total + Numeros.ValEx(FreightTextBox.Text) + Numeros.ValEx(VisualTextBox12.Text) + Numeros.ValEx(VisualTextBox13.Text) : SumUntilSecondMarker = total
    End Function

    Private Sub DistributeAmounts(ByVal limit As Double)
        Dim ratio As Double, baseAmount As Double, firstExtra As Double
        Dim secondExtra As Double, thirdExtra As Double, rs As Recordset = Nothing
        _totals.Value22 = 0
        If _totals.Value19 + _totals.Value20 + _totals.Value21 > 0 Then
            baseAmount = limit : firstExtra = 0 : secondExtra = 0 : thirdExtra = 0
            If _totals.Value10 > 0 And _totals.Value05 > 0 And _totals.Value14 > 0 AndAlso (UCase(Trim(EmailTextBox.Text)) <> StringResources.GetCachedString(1276974306) And ActiveCheckBox.Checked = False) Then
                Dim startDate As Date = CDate(StringResources.GetCachedString(1276828391) & Month(DatePicker.Value) & StringResources.GetCachedString(1276685616) & Year(DatePicker.Value))
                Dim db As BaseDadosX = AppSession.GetDatabase(), sql As String = StringResources.GetCachedString(1277151182) & Val(NotesTextBox.Text) & StringResources.GetCachedString(1277150343) & Val(ValueTextBox.Text) & StringResources.GetCachedString(1276871736) & Replace(SearchKeyTextBox.Text, "'", "''") & StringResources.GetCachedString(1277150244) & AppSession.GetDatabase().CDataDB(startDate, True) & StringResources.GetCachedString(1277051571) & AppSession.GetDatabase().CDataDB(DatePicker.Value, True)
                Dim errorText As String = String.Empty
                If db.TBExecutaSql(sql, rs, errorText, True, String.Empty, False) > 0 Then
                    baseAmount += Numeros.ValEx(rs.Value(StringResources.GetCachedString(1276900229)))
                    firstExtra = Numeros.ValEx(rs.Value(StringResources.GetCachedString(1277150271)))
                    secondExtra = Numeros.ValEx(rs.Value(StringResources.GetCachedString(1277150216)))
                    thirdExtra = Numeros.ValEx(rs.Value(StringResources.GetCachedString(1277150232)))
                End If : rs = Nothing
            End If
            If baseAmount >= 5000 Then
                _totals.Value22 = _totals.Value19 + _totals.Value20 + _totals.Value21 + firstExtra + secondExtra + thirdExtra : _totals.Value03 = _totals.Value03 + firstExtra : _totals.Value08 = _totals.Value08 + secondExtra : _totals.Value13 = _totals.Value13 + thirdExtra
                If _totals.Value22 > limit And _totals.Value22 > 0 Then
                    ratio = (limit * 100) / _totals.Value22
                    _totals.Value03 = Numeros.ValEx(ReportHelper.FormatTwoDecimals(CStr(_totals.Value03 * ratio / 100), String.Empty)) : _totals.Value08 = Numeros.ValEx(ReportHelper.FormatTwoDecimals(CStr(_totals.Value08 * ratio / 100), String.Empty)) : _totals.Value13 = Numeros.ValEx(ReportHelper.FormatTwoDecimals(CStr(_totals.Value13 * ratio / 100), String.Empty))
                    ratio = Math.Abs(limit - (_totals.Value03 + _totals.Value08 + _totals.Value13))
                    If (_totals.Value03 + _totals.Value08 + _totals.Value13) > limit Then
                        _totals.Value08 -= ratio
                    ElseIf (_totals.Value03 + _totals.Value08 + _totals.Value13) < limit Then
                        _totals.Value08 += ratio
                    End If
                    _totals.Value22 = _totals.Value03 + _totals.Value08 + _totals.Value13
                End If
            Else : _totals.Value03 = 0 : _totals.Value05 = 0 : _totals.Value08 = 0 : _totals.Value10 = 0 : _totals.Value13 = 0 : _totals.Value14 = 0
            End If
        End If
    End Sub

    Public Function IsFeatureEnabled() As Boolean
        IsFeatureEnabled = Val(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276652773), StringResources.GetCachedString(1277150314))) = 1
    End Function

    Private Sub ToggleNoteText()
        If Not (Val(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1277150285))) = 1) Then
            Dim suffix As String = StringResources.GetCachedString(1277150651)
            If CheckBoxActive.Checked AndAlso NameTextBox.Text <> StringResources.GetCachedString(1277119019) AndAlso NameTextBox.Text <> StringResources.GetCachedString(1277119030) AndAlso AccountingRules.IsNameInDefaultList(NameTextBox.Text, CInt(Val(AmountTextBox.Text))) Then
                If InStr(1, CodeTextBox.Text, suffix, CompareMethod.Text) <= 0 Then CodeTextBox.Text = CodeTextBox.Text + suffix
            Else : If InStr(1, CodeTextBox.Text, suffix, CompareMethod.Text) > 0 Then CodeTextBox.Text = Replace(CodeTextBox.Text, suffix, String.Empty, 1, -1, CompareMethod.Text)
            End If
        End If
    End Sub

    Private Sub ConfigureInputMode()
        Dim isDateMode As Boolean = (Trim(LCase(EmailTextBox.Text)) = StringResources.GetCachedString(1277113960)), hasKeyword As Boolean = (InStr(1, OperationTextBox.Text, StringResources.GetCachedString(1277114332), CompareMethod.Text) > 0)
        If FormMode = 3 Then
            If isDateMode = True Then
                If hasKeyword = True Then
                    KeyTextBox.Configura(TiposDados.Data, Nothing, Nothing, 0, False) : KeyTextBox.ReadOnly = False
                    Exit Sub
                End If
            End If
        End If
        KeyTextBox.Configura(TiposDados.Texto, Nothing, Nothing, 0, False) : KeyTextBox.ReadOnly = True
    End Sub

End Class
