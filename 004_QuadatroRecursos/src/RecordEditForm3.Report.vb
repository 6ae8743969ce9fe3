Imports NORRARA
Imports NORRARA.Dados
Imports NORRARA.Visual
Imports NORRARA.Visual.Telas
Imports Microsoft.VisualBasic.CompilerServices

Partial Public NotInheritable Class RecordEditForm3
    Inherits Form

    Private Sub GenerateReport(ByVal askInstallments As Boolean, ByVal usePlanDialog As Boolean, ByVal currentOnly As Boolean)
        Dim rate As Double
        Dim index As Integer
        Dim plan As InstallmentPlan = Nothing
        Dim filter As String
        Dim selector As frmSelecionar
        Dim records As Recordset = Nothing
        Dim dateSelector As frmSelecionar
        Dim summary As String
        Dim logText As String

        ' Valores usados para somar e calcular o total.
        Dim lateTotal As Double
        Dim totalValue As Double
        Dim totalSelected As Double

        Dim installmentCount As Integer
        Dim rowCount As Integer
        Dim requestIndex As Integer
        Dim selectionIndex As Integer
        Dim notes As String
        Dim row As Integer
        Dim lookupItem As ItemText
        Dim savedList As String
        Dim baseNumber As Integer
        Dim tagBuilder As System.Text.StringBuilder
        Dim tagIndex As Short
        Dim requests As Hashtable
        Dim tagCount As Integer
        Dim gridRow As Integer
        Dim parts() As String
        Dim selected As Boolean

        ' Para indicar se uma linha esta marcada para uso.
        Dim marked As Boolean
        Dim selectorRow As Integer

        Dim installmentTotal As Double
        Dim weightTotal As Double
        Dim extraFilter As String

        ' Indica se deseja calcular juros.
        Dim chargeLateFees As Boolean = False

        Dim referenceDate As Date = Today

        Dim productCode As String = GetProductCodeBox().Text
        Dim documentNumber As String = GetDocumentNumberBox().Text

        If Val(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276652795), StringResources.GetCachedString(1276518763))) = 1 Then
            extraFilter = StringResources.GetCachedString(1276521291)
        Else
            extraFilter = String.Empty
        End If

        rowCount = 0
        selected = False
        selector = Nothing

        If currentOnly Then
            rowCount = 1
            selected = True

        Else

            selector = New frmSelecionar
            selector.Hide()

            Dim database As BaseDadosX = AppSession.GetDatabase()
            selector.PassarSQL(database, StringResources.GetCachedString(1276520616) & Val(GetSupplierNameBox().Text) & StringResources.GetCachedString(1276520862) & GetProductCodeBox().Text & StringResources.GetCachedString(1276520806) & Numeros.ValExStr(GetDocumentNumberBox().Text, True) & StringResources.GetCachedString(1276520778) & extraFilter & StringResources.GetCachedString(1276524214) & Val(GetTotalTextBox().Text) & StringResources.GetCachedString(1276524234) & UCase(Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276730715), StringResources.GetCachedString(1276518666), False))) & StringResources.GetCachedString(1276524078), False)
            AppSession.SetDatabase(database)

            selector.ConfiguraForm(StringResources.GetCachedString(1276524515), StringResources.GetCachedString(1276524483) & Val(GetSupplierNameBox().Text) & StringResources.GetCachedString(1276645201) & GetSupplierCodeText().Text & StringResources.GetCachedString(1276524351), False, True)

            selector.ObrigarSelecionarUmItem = True
            selector.GridSelecao.AutoRedraw = False

            For Each column As Integer In {5, 6}
                selector.GridSelecao.ColType(column) = TiposDados.Double
                selector.GridSelecao.ColDecimals(column) = 2
            Next

            For row = 0 To selector.GridSelecao.Rows - 1
                For Each column As Integer In {2, 5, 6}
                    selector.GridSelecao.TextMatrix(row, column) = ReportHelper.FormatTwoDecimals(selector.GridSelecao.TextMatrix(row, column), String.Empty)
                Next
            Next

            selector.GridSelecao.AutoRedraw = True

            rowCount = selector.TotalLinhas
            If rowCount <= 0 Then

                Geral.MsgBox(StringResources.GetCachedString(1276523673), MsgBoxStyle.Exclamation, String.Empty)

            Else
                selector.ShowDialog()
                selected = selector.Ok

            End If

            rowCount += 1

        End If

        If selected Then

            If usePlanDialog Then

                AppHost.AppSession.GetPlanDialog().Initialize(False)
                AppHost.AppSession.GetPlanDialog().Hide()

                AppHost.AppSession.GetPlanDialog().GetReferenceDatePicker().Value = referenceDate

                AppHost.AppSession.GetPlanDialog().ShowDialog(Me)

                If AppHost.AppSession.GetPlanDialog().IsAccepted() Then

                    rate = Numeros.ValEx(AppHost.AppSession.GetPlanDialog().GetRateBox().Text, Numeros.TiposNumerosValEx.Padrao)
                    chargeLateFees = AppHost.AppSession.GetPlanDialog().GetLateChargesCheck().Checked
                    plan = AppHost.AppSession.GetPlanDialog().GetPlan()

                    referenceDate = AppHost.AppSession.GetPlanDialog().GetReferenceDatePicker().Value

                    AppHost.AppSession.Release(Nothing)

                Else

                    Me.Enabled = True
                    NORRARA.Visual.Forms.Cursor(Nothing, Nothing)

                    selector = Nothing

                    AppHost.AppSession.Release(Nothing)
                    Exit Sub

                End If

            End If

            If askInstallments AndAlso Not usePlanDialog Then
                lookupItem = New ItemText(String.Empty, String.Empty, String.Empty)
                lookupItem.Text = String.Empty
                If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646528), lookupItem, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty) AndAlso Val(lookupItem.Text) > 0 Then
                    plan = New InstallmentPlan
                    plan.SetSuspended(True)
                    plan.SetStartDate(referenceDate)
                    plan.SetCode(CInt(Val(lookupItem.Text)))
                End If

                If plan Is Nothing Then

                    ' Libera a tela.
                    Me.Enabled = True
                    NORRARA.Visual.Forms.Cursor(Nothing, Nothing)

                    selector = Nothing

                    Exit Sub

                End If
            End If

            ' Ativa o cursor do processo.
            Me.Enabled = False
            NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, Nothing)

            summary = String.Empty
            requests = New Hashtable

            For requestIndex = 0 To rowCount - 1

                marked = False

                selectorRow = requestIndex - 1
                If requestIndex = 0 Then
                    marked = True
                Else
                    marked = selector.LinhaMarcada(selectorRow)
                End If

                If marked Then
                    ' Cria o filtro.
                    If requestIndex = 0 Then
                        filter = StringResources.GetCachedString(1276870961) & GetProductCodeBox().Text & StringResources.GetCachedString(1276523937) & Numeros.ValExStr(GetDocumentNumberBox().Text, True)
                    Else
                        filter = StringResources.GetCachedString(1276870961) & selector.DadosSelecao(selectorRow, 1) & StringResources.GetCachedString(1276523937) & Numeros.ValExStr(selector.DadosSelecao(selectorRow, 2), True)
                    End If

                    If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276523963) & filter, records, String.Empty, True, String.Empty, False) > 0 Then

                        Do While Not records.EOF

                            filter = If(records.Value(StringResources.GetCachedString(1277128186)) = String.Empty, records.Value(StringResources.GetCachedString(1276846295)), records.Value(StringResources.GetCachedString(1277128186))) & StringResources.GetCachedString(1276649005) & Val(records.Value(StringResources.GetCachedString(1277128133)))

                            If Not requests.ContainsKey(filter) Then
                                requests(filter) = filter
                            End If

                            records.MoveNext()

                        Loop
                    End If

                    records = Nothing

                End If

            Next

            ' Cria o filtro.
            lateTotal = 0 : totalValue = 0 : totalSelected = 0
            filter = StringResources.GetCachedString(1276524010) & GetProductCodeBox().Text & StringResources.GetCachedString(1276870915) & Numeros.ValExStr(GetDocumentNumberBox().Text, True) & StringResources.GetCachedString(1276644587)

            If Not currentOnly Then
                For selectionIndex = 0 To selector.TotalLinhas - 1
                    If selector.LinhaMarcada(selectionIndex) Then filter = filter & StringResources.GetCachedString(1276524021) & selector.DadosSelecao(selectionIndex, 1) & StringResources.GetCachedString(1276870915) & Numeros.ValExStr(selector.DadosSelecao(selectionIndex, 2), True) & StringResources.GetCachedString(1276645201)
                Next
            End If

            filter = StringResources.GetCachedString(1276835723) & filter & StringResources.GetCachedString(1276645201)

            tagBuilder = New System.Text.StringBuilder
            tagCount = 0

            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276523976) & AppSession.GetDatabase().MontaCriteriosSql(filter, True), records, String.Empty, True, String.Empty, False) > 0 Then

                Do While Not records.EOF

                    If chargeLateFees Then
                        lateTotal += BillingCalculator.CalculateLateCharges(Trim(records.Value(StringResources.GetCachedString(1276846295))), NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {records.Value(StringResources.GetCachedString(1276647699))}, Nothing, Nothing, Nothing), referenceDate, String.Empty, String.Empty, False)
                    Else
                        lateTotal += BillingCalculator.LookupNumericValue(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {records.Value(StringResources.GetCachedString(1276647699))}, Nothing, Nothing, Nothing), Trim(records.Value(StringResources.GetCachedString(1276846295))), CInt(Val(records.Value(StringResources.GetCachedString(1276685264)))), True) * Math.Round(1 + (rate / 100), 2)
                    End If

                    ' Soma os totais.
                    totalValue += NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {records.Value(StringResources.GetCachedString(1276878762))}, Nothing, Nothing, Nothing)
                    totalSelected += records.ValueDouble(StringResources.GetCachedString(1277127681), 9)

                    summary = summary & StringResources.GetCachedString(1276523821) & records.Value(StringResources.GetCachedString(1276846295)) & StringResources.GetCachedString(1276873272) & NewLateBinding.LateGet(Nothing, GetType(Formatacao), StringResources.GetCachedString(1276825063), New Object() {NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {records.Value(StringResources.GetCachedString(1276647699))}, Nothing, Nothing, Nothing), 2}, Nothing, Nothing, Nothing) & StringResources.GetCachedString(1276523836) & NewLateBinding.LateGet(Nothing, GetType(Formatacao), StringResources.GetCachedString(1276888911), New Object() {records.Value(StringResources.GetCachedString(1276867942))}, Nothing, Nothing, Nothing) & StringResources.GetCachedString(1276523785) & ReportHelper.FormatTwoDecimals(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {records.Value(StringResources.GetCachedString(1276651479))}, Nothing, Nothing, Nothing), String.Empty) & StringResources.GetCachedString(1276644135)

                    filter = XHtml.GravarTag(StringResources.GetCachedString(1276644303), records.Value(StringResources.GetCachedString(1276644303)), False, String.Empty) & XHtml.GravarTag(StringResources.GetCachedString(1276647699), NewLateBinding.LateGet(Nothing, GetType(Formatacao), StringResources.GetCachedString(1276825063), New Object() {NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {records.Value(StringResources.GetCachedString(1276647699))}, Nothing, Nothing, Nothing), 2}, Nothing, Nothing, Nothing), False, String.Empty) & XHtml.GravarTag(StringResources.GetCachedString(1276846295), records.Value(StringResources.GetCachedString(1276846295)), False, String.Empty)

                    tagBuilder.Append(XHtml.GravarTag(tagCount, filter, False, String.Empty))
                    tagCount += 1

                    records.MoveNext()

                Loop

            End If
            records = Nothing

            If usePlanDialog Then
                summary = summary & StringResources.GetCachedString(1276523801) & ReportHelper.FormatTwoDecimals(lateTotal, String.Empty) & StringResources.GetCachedString(1276644135)
            End If

            tagBuilder.Append(XHtml.GravarTag(StringResources.GetCachedString(1276523894), tagCount, False, String.Empty))

            GetBatchModeCheck().Checked = True

            GetProductCodeBox().Text = UCase(Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276730715), StringResources.GetCachedString(1276518666), False)))

            Application.DoEvents()
            AddNewRecord(GetNewButton(), New EventArgs)
            Application.DoEvents()

            If usePlanDialog Then
                GetProductNoteText().Text = String.Empty
            Else

                GetProductNoteText().Text = GetProductNoteText().Text & If(Trim(GetProductNoteText().Text) = String.Empty, String.Empty, StringResources.GetCachedString(1276644990)) & New String("-"c, 120) & StringResources.GetCachedString(1276523845) & New String("-"c, 120) & StringResources.GetCachedString(1276644135) & summary & New String("-"c, 120) & StringResources.GetCachedString(1276644135)

            End If

            baseNumber = CInt(Val(GetDocumentNumberBox().Text))

            If plan Is Nothing Then

                installmentCount = 1

            Else

                plan.SetSuspended(True)
                plan.SetTotal(lateTotal)
                plan.SetSuspended(False)

                If plan.ExistsInRegistry() Then
                    plan.Recalculate(True)
                Else
                    plan.BuildSchedule(plan.InstallmentCount() - If(plan.GetDownPayment() > 0, 1, 0), True, If(plan.GetUseMonthlyDates(), plan.GetDueDay(), 0))
                End If

                installmentCount = plan.CountItems()

                If Not usePlanDialog Then GetProductNoteText().Text = GetProductNoteText().Text & StringResources.GetCachedString(1276523163) & plan.GetCode() & StringResources.GetCachedString(1276645201) & plan.GetLabel() & StringResources.GetCachedString(1276644135)

            End If

            savedList = String.Empty

            If usePlanDialog Then

                ' Pergunta data inicio parcelas
                dateSelector = New frmSelecionar
                dateSelector.Initialize()
                dateSelector.Hide()
                dateSelector.ConfiguraForm(StringResources.GetCachedString(1276523254), StringResources.GetCachedString(1276523229), False, False)
                dateSelector.GridSelecao.AddColText(StringResources.GetCachedString(1277126978), TiposDados.Texto, 0, True, String.Empty, 2, True, KnownColor.Transparent, KnownColor.Transparent, True, DataGridViewContentAlignment.NotSet)
                dateSelector.GridSelecao.AddColText(StringResources.GetCachedString(1276916672), TiposDados.Texto, 0, True, String.Empty, 2, True, KnownColor.Transparent, KnownColor.Transparent, True, DataGridViewContentAlignment.NotSet)
                dateSelector.GridSelecao.AddColumnDate(StringResources.GetCachedString(1276921529), DateTimePickerFormat.Short, String.Empty, False, String.Empty, KnownColor.Transparent, KnownColor.Transparent, True, DataGridViewContentAlignment.NotSet, False)
                dateSelector.GridSelecao.AddColText(StringResources.GetCachedString(1276651479), TiposDados.Double, 10, False, String.Empty, 2, True, KnownColor.Transparent, KnownColor.Transparent, True, DataGridViewContentAlignment.NotSet)

                ' Coloca os valores para editar.
                With dateSelector.GridSelecao
                    For index = 0 To installmentCount - 1
                        .AddRow()

                        .TextMatrix(index, 0) = Formatacao.Formata_Numeros(baseNumber & StringResources.GetCachedString(1276641373) & Formatacao.ImpZeros(index + 1, 2, False, True, False), 2, False, String.Empty)
                        .TextMatrix(index, 1) = GetProductCodeBox().Text
                        .TextMatrix(index, 2) = Formatacao.CDataBrasil(plan.GetInstallment(index).GetDueDate(), False, StringResources.GetCachedString(1276649005))
                        .TextMatrix(index, 3) = plan.GetInstallment(index).GetAmount()

                    Next
                End With

                Do

                    dateSelector.GridSelecao.AutoRedraw = True
                    dateSelector.ShowDialog(Me)

                    If dateSelector.Ok Then

                        weightTotal = 0
                        With dateSelector.GridSelecao
                            For index = 0 To installmentCount - 1

                                If Not IsDate(.TextMatrix(index, 2)) Then

                                    Geral.MsgBox(StringResources.GetCachedString(1276523101) & index & StringResources.GetCachedString(1276523454), MsgBoxStyle.Exclamation, String.Empty)
                                    dateSelector.GridSelecao.Row = index
                                    dateSelector.GridSelecao.Col = 2

                                    Continue Do

                                End If

                                If CDate(.TextMatrix(index, 2)) < plan.GetStartDate() Then

                                    Geral.MsgBox(StringResources.GetCachedString(1276523101) & index & StringResources.GetCachedString(1276523405) & Formatacao.CDataBrasil(plan.GetStartDate(), False, StringResources.GetCachedString(1276649005)) & StringResources.GetCachedString(1276873227), MsgBoxStyle.Exclamation, String.Empty)
                                    dateSelector.GridSelecao.Row = index
                                    dateSelector.GridSelecao.Col = 2

                                    Continue Do

                                End If

                                ' Muda a data das parcelas
                                If CDate(.TextMatrix(index, 2)) <> plan.GetInstallment(index).GetDueDate() Then
                                    plan.GetInstallment(index).SetDueDate(CDate(.TextMatrix(index, 2)))
                                    plan.GetInstallment(index).SetDays(CInt(Math.Abs(DateDiff(DateInterval.Day, plan.GetInstallment(index).GetDueDate(), plan.GetStartDate(), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1))))
                                End If

                                If Numeros.ValEx(.TextMatrix(index, 3), Numeros.TiposNumerosValEx.Padrao) <> plan.GetInstallment(index).GetAmount() Then
                                    plan.GetInstallment(index).SetAmount(Numeros.ValEx(.TextMatrix(index, 3), Numeros.TiposNumerosValEx.Padrao))
                                End If

                                weightTotal += plan.GetInstallment(index).GetAmount()

                            Next

                            ' Calcula a % dos valores
                            For index = 0 To installmentCount - 1
                                plan.GetInstallment(index).SetPercent(Math.Round((plan.GetInstallment(index).GetAmount() * 100) / weightTotal, 2))
                            Next

                        End With

                    Else
                        plan = Nothing
                    End If

                    Exit Do

                Loop

                dateSelector = Nothing

                If plan Is Nothing Then
                    GetBatchModeCheck().Checked = False
                    Me.Enabled = True

                    GetProductCodeBox().Text = productCode
                    GetDocumentNumberBox().Text = documentNumber
                    NORRARA.Visual.Forms.Cursor(Nothing, Nothing)

                    selector = Nothing

                    AppHost.AppSession.Release(Nothing)
                    Exit Sub

                End If

                summary = New String("-"c, 120) & StringResources.GetCachedString(1276523477) & New String("-"c, 120) & StringResources.GetCachedString(1276644135) & summary & StringResources.GetCachedString(1276644135)

                installmentTotal = 0 : filter = String.Empty
                For index = 0 To installmentCount - 1

                    installmentTotal += plan.GetInstallment(index).GetAmount()

                    filter = filter & StringResources.GetCachedString(1276523821) & GetProductCodeBox().Text & StringResources.GetCachedString(1276873272) & Formatacao.Formata_Numeros(baseNumber & StringResources.GetCachedString(1276641373) & Formatacao.ImpZeros(index + 1, 2, False, True, False), 2, False, String.Empty) & StringResources.GetCachedString(1276523836) & Formatacao.CDataBrasil(plan.GetInstallment(index).GetDueDate(), False, StringResources.GetCachedString(1276649005)) & StringResources.GetCachedString(1276523785) & ReportHelper.FormatTwoDecimals(plan.GetInstallment(index).GetAmount(), String.Empty) & StringResources.GetCachedString(1276644135)

                Next

                filter = filter & StringResources.GetCachedString(1276523388) & ReportHelper.FormatTwoDecimals(installmentTotal, String.Empty) & StringResources.GetCachedString(1276644135)

                filter = New String("-"c, 120) & StringResources.GetCachedString(1276523352) & New String("-"c, 120) & StringResources.GetCachedString(1276644135) & filter & New String("-"c, 120) & StringResources.GetCachedString(1276644135)
                summary &= filter

                GetProductNoteText().Text = summary

            End If

            For index = 0 To installmentCount - 1

                GetBatchModeCheck().Checked = True
                GetDocumentNumberBox().Text = baseNumber & StringResources.GetCachedString(1276644857) & Formatacao.ImpZeros(index + 1, 2, False, True, False)

                LoadRecord()
                Application.DoEvents()

                GetBatchModeCheck().Checked = False

                If plan Is Nothing Then
                    GetSubgroupNameBox().Text = ReportHelper.FormatTwoDecimals(lateTotal, String.Empty)
                    GetRemarksTextBox().Text = ReportHelper.FormatTwoDecimals(totalValue, String.Empty)
                    GetSelectedTotalBox().Text = ReportHelper.FormatTwoDecimals(totalSelected, String.Empty)
                Else
                    GetSubgroupNameBox().Text = ReportHelper.FormatTwoDecimals(plan.GetInstallment(index).GetAmount(), String.Empty)
                    GetRemarksTextBox().Text = ReportHelper.FormatTwoDecimals(Numeros.CalculaPercentual(totalValue, plan.GetInstallment(index).GetPercent(), False, False), String.Empty)
                    GetSelectedTotalBox().Text = ReportHelper.FormatTwoDecimals(Numeros.CalculaPercentual(totalSelected, plan.GetInstallment(index).GetPercent(), False, False), String.Empty)

                    GetStartDatePicker().Value = referenceDate
                    GetEndDatePicker().Value = plan.GetInstallment(index).GetDueDate()

                End If

                GetGeneralGrid().ClearRows()
                gridRow = 0

                For Each requestKey As Object In requests.Keys

                    parts = Split(requestKey, StringResources.GetCachedString(1276649005), -1, CompareMethod.Binary)
                    ReDim Preserve parts(1)

                    GetGeneralGrid().AddRow()
                    GetGeneralGrid().TextMatrix(gridRow, 0) = parts(0)
                    GetGeneralGrid().TextMatrix(gridRow, 1) = Val(parts(1))

                    gridRow += 1
                Next

                If usePlanDialog Then
                    GetGroupCodeText().Text = StringResources.GetCachedString(1276522742) & Today
                Else
                    GetGroupCodeText().Text = StringResources.GetCachedString(1276522715)
                End If

                IsPreviewOn = True
                IsConfirmed = False

                GetConfirmCheck().Checked = False
                GetSecondOptionCheck().Checked = False
                GetPrintHeaderCheck().Checked = False
                GetFourthOptionCheck().Checked = False

                GetBranchNameBox().Text = String.Empty
                GetPeriodTextBox().Text = String.Empty

                _isLoading = True
                SaveRecord(Nothing, Nothing)
                _isLoading = False

                If Not IsConfirmed Then
                    Geral.MsgBox(StringResources.GetCachedString(1276522556), MsgBoxStyle.Exclamation, String.Empty)
                    Exit For
                End If

                savedList = savedList & StringResources.GetCachedString(1276644595) & Numeros.ValEx(GetDocumentNumberBox().Text, Numeros.TiposNumerosValEx.Padrao)

            Next

            IsPreviewOn = False
            If IsConfirmed Then

                summary = tagBuilder.ToString()

                For tagIndex = 0 To CInt(Val(XHtml.LerTag(StringResources.GetCachedString(1276523894), summary, False, String.Empty, False))) - 1

                    filter = XHtml.LerTag(tagIndex, summary, False, String.Empty, False)

                    ' Cria a string de log.
                    If usePlanDialog Then
                        logText = StringResources.GetCachedString(1276522915) & GetProductCodeBox().Text & StringResources.GetCachedString(1276873272)
                    Else
                        logText = StringResources.GetCachedString(1276522911) & GetProductCodeBox().Text & StringResources.GetCachedString(1276873272)
                    End If

                    If plan Is Nothing Then
                        logText &= Numeros.ValEx(GetDocumentNumberBox().Text, Numeros.TiposNumerosValEx.Padrao)
                    Else
                        logText = logText & StringResources.GetCachedString(1276522967) & baseNumber
                    End If

                    notes = XHtml.LerTag(StringResources.GetCachedString(1276644303), filter, False, String.Empty, False)
                    If InStr(1, notes, logText, CompareMethod.Text) <= 0 Then
                        notes = logText & If(notes = String.Empty, String.Empty, StringResources.GetCachedString(1276644990) & notes)
                    End If

                    If Not AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276708845), New String() {StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276122800)}, New Object() {notes, 1}, StringResources.GetCachedString(1276870961) & XHtml.LerTag(StringResources.GetCachedString(1276846295), filter, False, String.Empty, False) & StringResources.GetCachedString(1277097338) & Numeros.ValExStr(XHtml.LerTag(StringResources.GetCachedString(1276647699), filter, False, String.Empty, False), True), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty) Then
                        Geral.MsgBox(StringResources.GetCachedString(1276522785) & XHtml.LerTag(StringResources.GetCachedString(1276846295), filter, False, String.Empty, False) & StringResources.GetCachedString(1276871793) & XHtml.LerTag(StringResources.GetCachedString(1276647699), filter, False, String.Empty, False) & StringResources.GetCachedString(1276522859), MsgBoxStyle.Exclamation, String.Empty)
                    End If

                Next

            End If

            ' Libera a tela.
            tagBuilder = Nothing

            plan = Nothing

            requests = Nothing

            Me.Enabled = True
            NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
            GetBatchModeCheck().Checked = False

            Geral.MsgBox(StringResources.GetCachedString(1276526234) & If(Trim(savedList) = String.Empty, String.Empty, StringResources.GetCachedString(1276641359) & Trim(savedList) & StringResources.GetCachedString(1276644587)) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Information, String.Empty)

            LoadRecord()
        End If

        selector = Nothing
    End Sub

End Class
