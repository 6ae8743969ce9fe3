Option Explicit On
Imports NORRARA
Imports NORRARA.Dados
Imports NORRARA.Geral
Imports NORRARA.Visual

Partial Public NotInheritable Class QueryForm23
    Inherits System.Windows.Forms.Form

    Private _queryFailed As Boolean

    Public Sub RunSelectedReport(ByVal toPrinter As Boolean)
        IsLoaded = toPrinter
        _queryFailed = False
        If InStr(1, GetPeriodCombo().Text, StringResources.GetCachedString(1276258614), CompareMethod.Text) <> 0 Then
            Dim showChart As Boolean
            My.Forms.ChartBuilder.Initialize(True)
            showChart = False
            If Val(GetPeriodCombo().Text) = 13 Then showChart = BuildChartReport()
            If showChart = True Then
                My.Forms.ChartBuilder.ShowDialog(Me)
            Else
                My.Forms.ChartBuilder = Nothing
            End If
        Else
            Enabled = False
            Select Case Val(GetPeriodCombo().Text)
                Case 0
                    If toPrinter = True Then
                        _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, "", True, False)
                        If _printMode = -1 Then
                            Enabled = True
                            Exit Sub
                        End If
                    End If
                    RunReport()
                Case 1
                    If toPrinter = True Then
                        _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, "", True, False)
                        If _printMode = -1 Then
                            Enabled = True
                            Exit Sub
                        End If
                    End If
                    PrintCriteriaReport()
                Case 2
                    If toPrinter = True Then
                        _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, "", True, False)
                        If _printMode = -1 Then
                            Enabled = True
                            Exit Sub
                        End If
                    End If
                    PrintSummaryReport()
                Case 3
                    If toPrinter = True Then
                        _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, "", True, False)
                        If _printMode = -1 Then
                            Enabled = True
                            Exit Sub
                        End If
                    End If
                    ShowSummaryReport()
                Case 4
                    If toPrinter = True Then
                        _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, "", True, False)
                        If _printMode = -1 Then
                            Enabled = True
                            Exit Sub
                        End If
                    End If
                    PrintSimpleReport()
                Case 5
                    If toPrinter = True Then
                        _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, "", True, False)
                        If _printMode = -1 Then
                            Enabled = True
                            Exit Sub
                        End If
                    End If
                    PrintDetailedReport()
                Case 6
                    If toPrinter = True Then
                        _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, "", True, False)
                        If _printMode = -1 Then
                            Enabled = True
                            Exit Sub
                        End If
                    End If
                    PrintReport(False, False, False)
                Case 7
                    If toPrinter = True Then
                        _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, "", True, False)
                        If _printMode = -1 Then
                            Enabled = True
                            Exit Sub
                        End If
                    End If
                    PrintReport(True, True, False)
                Case 8
                    If toPrinter = True Then
                        _printMode = ReportHelper.SelectPrintMode(False, True, Nothing, "", False, False)
                        If _printMode = -1 Then
                            Enabled = True
                            Exit Sub
                        End If
                    End If
                    ShowDetailReport()
                Case 10
                    If Math.Abs(DateDiff(DateInterval.Month, GetEndDatePicker().Value, GetStartDatePicker().Value)) > 12 Then
                        Geral.MsgBox(StringResources.GetCachedString(1276271393), MsgBoxStyle.Exclamation, "")
                        Enabled = True
                        NORRARA.Visual.Forms.Foco(GetEndDatePicker(), True, True)
                        DateTimePickerOnEnter(GetEndDatePicker())
                        Exit Sub
                    End If
                    If toPrinter = True Then
                        _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, "", False, False)
                        If _printMode = -1 Then
                            Enabled = True
                            Exit Sub
                        End If
                    End If
                    PrintMonthlyReport()
                Case 11
                    If Math.Abs(DateDiff(DateInterval.Month, GetEndDatePicker().Value, GetStartDatePicker().Value)) > 12 Then
                        Geral.MsgBox(StringResources.GetCachedString(1276271393), MsgBoxStyle.Exclamation, "")
                        Enabled = True
                        NORRARA.Visual.Forms.Foco(GetEndDatePicker(), True, True)
                        DateTimePickerOnEnter(GetEndDatePicker())
                        Exit Sub
                    End If
                    If toPrinter = True Then
                        _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, "", False, False)
                        If _printMode = -1 Then
                            Enabled = True
                            Exit Sub
                        End If
                    End If
                    PrintMonthlyReport2()
                Case 12
                    If toPrinter = True Then
                        _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, "", True, False)
                        If _printMode = -1 Then
                            Enabled = True
                            Exit Sub
                        End If
                    End If
                    SendMonthlyReport()
                Case 14
                    If toPrinter = True Then
                        _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, "", True, False)
                        If _printMode = -1 Then
                            Enabled = True
                            Exit Sub
                        End If
                    End If
                    PrintReport(False, True, False)
                Case 15
                    If toPrinter = True Then
                        _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, "", True, False)
                        If _printMode = -1 Then
                            Enabled = True
                            Exit Sub
                        End If
                    End If
                    ShowYearlyReport()
                Case 16
                    If toPrinter = True Then
                        _printMode = ReportHelper.SelectPrintMode(False, True, Nothing, "", True, False)
                        If _printMode = -1 Then
                            Enabled = True
                            Exit Sub
                        End If
                    End If
                    ShowMonthlyReport()
                Case 17
                    If DateDiff(DateInterval.Month, GetEndDatePicker().Value, GetStartDatePicker().Value) < 1 OrElse DateDiff(DateInterval.Month, GetEndDatePicker().Value, GetStartDatePicker().Value) > 6 Then
                        Geral.MsgBox(StringResources.GetCachedString(1276271469), MsgBoxStyle.Exclamation, "")
                        Enabled = True
                        NORRARA.Visual.Forms.Foco(GetEndDatePicker(), True, True)
                        DateTimePickerOnEnter(GetEndDatePicker())
                        Exit Sub
                    End If
                    If toPrinter = True Then
                        _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, "", True, False)
                        If _printMode = -1 Then
                            Enabled = True
                            Exit Sub
                        End If
                    End If
                    ShowReport(True)
                Case 18
                    If DateDiff(DateInterval.Month, GetEndDatePicker().Value, GetStartDatePicker().Value) < 1 OrElse DateDiff(DateInterval.Month, GetEndDatePicker().Value, GetStartDatePicker().Value) > 6 Then
                        Geral.MsgBox(StringResources.GetCachedString(1276271469), MsgBoxStyle.Exclamation, "")
                        Enabled = True
                        NORRARA.Visual.Forms.Foco(GetEndDatePicker(), True, True)
                        DateTimePickerOnEnter(GetEndDatePicker())
                        Exit Sub
                    End If
                    If toPrinter = True Then
                        _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, "", True, False)
                        If _printMode = -1 Then
                            Enabled = True
                            Exit Sub
                        End If
                    End If
                    ShowReport(False)
                Case 19
                    If toPrinter = True Then
                        _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, "", True, False)
                        If _printMode = -1 Then
                            Enabled = True
                            Exit Sub
                        End If
                    End If
                    ShowRecordCount()
                Case 20
                    If toPrinter = True Then
                        _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, "", True, False)
                        If _printMode = -1 Then
                            Enabled = True
                            Exit Sub
                        End If
                    End If
                    ShowTableReport()
                Case 21
                    If toPrinter = True Then
                        _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, "", True, False)
                        If _printMode = -1 Then
                            Enabled = True
                            Exit Sub
                        End If
                    End If
                    PrintReport(True, False, True)
                Case 22
                    If toPrinter = True Then
                        _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, "", True, False)
                        If _printMode = -1 Then
                            Enabled = True
                            Exit Sub
                        End If
                    End If
                    ShowFilteredReport()
                Case 23
                    If toPrinter = True Then
                        _printMode = ReportHelper.SelectPrintMode(False, True, Nothing, "", False, False)
                        If _printMode = -1 Then
                            Enabled = True
                            Exit Sub
                        End If
                    End If
                    ShowReportWithHeader()
                Case 24
                    If toPrinter = True Then
                        _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, "", True, False)
                        If _printMode = -1 Then
                            Enabled = True
                            Exit Sub
                        End If
                    End If
                    ShowSimpleReport()
            End Select
            Enabled = True
            If toPrinter = False And _queryFailed = False And vConsultaOk = 1 Then FormStateHelpers.ApplyQueryStatusStyle(Me, CType(2, SituacaoConsultas))
            If toPrinter = True And _queryFailed = False Then ReportHelper.FinishPrintOutput(_printMode, True, False, False, "", False)
            BringToFront()
            NORRARA.Visual.Forms.Foco(Me, True, True)
        End If
    End Sub

    Private Sub HandleBrowseClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim customerBox As Object = GetCustomerBox()
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), customerBox, "", "", CType(0, AddressSearchForm.FieldSlot), "")
        SetCustomerBox(CType(customerBox, NORRARA.Visual.TextBox))
    End Sub

    Private Sub HandleFormLoad(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)
        My.Forms.MainForm.RegisterWindow(Text, Name, False)
        Initialize(False)
    End Sub

    Private Sub HandleFormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        My.Forms.MainForm.RegisterWindow(Text, Name, False)
        Dispose()
    End Sub

    Public Sub Initialize(Optional ByVal force As Boolean = False)
        Dim rs As Recordset
        Dim db As BaseDadosX
        If force = False Then
            If IsBusy = True Then Exit Sub
        End If
        rs = Nothing
        With GetGroupCombo()
            .Items.Clear()
            .Items.Add(StringResources.GetCachedString(1276183949))
            .Items.Add(StringResources.GetCachedString(1276258886))
            .Items.Add(StringResources.GetCachedString(1276270764))
            .SelectedIndex = 0
        End With
        With GetOptionsList()
            .Items.Clear()
            .Items.Add(StringResources.GetCachedString(1276177773))
            .SetItemChecked(.Items.Count - 1, False)
            db = AppSession.GetDatabase()
            If db.TBExecutaSql(StringResources.GetCachedString(1276177733), rs, "", True, "", False) > 0 Then
                Do While rs.EOF = False
                    .Items.Add(CStr(Val(rs.Value(StringResources.GetCachedString(1276644844)))) & StringResources.GetCachedString(1276641789) & rs.Value(StringResources.GetCachedString(1276650351)))
                    .SetItemChecked(.Items.Count - 1, False)
                    rs.MoveNext()
                Loop
            End If
            rs = Nothing
            .SelectedIndex = 0
        End With
        If AppSession.Session.FeatureFlags.IsAdvancedMode() Then
            GetEndDateLabel().Visible = True
            GetModeCombo().Visible = True
        Else
            GetEndDateLabel().Visible = False
            GetModeCombo().Visible = False
        End If
        GetEndDatePicker().Value = DateAdd(DateInterval.Day, -365, Today)
        GetStartDatePicker().Value = DateAdd(DateInterval.Month, 2, Today)
        GetRegisterDatePicker().Value = DateAdd(DateInterval.Day, -365, Today)
        GetIssueStartPicker().Value = Today
        With GetPeriodCombo()
            .Items.Clear()
            .Items.Add(StringResources.GetCachedString(1276825726))
            .Items.Add(StringResources.GetCachedString(1276270721))
            .Items.Add(StringResources.GetCachedString(1276270843))
            .Items.Add(StringResources.GetCachedString(1276270632))
            .Items.Add(StringResources.GetCachedString(1276270605))
            .Items.Add(StringResources.GetCachedString(1276270686))
            .Items.Add(StringResources.GetCachedString(1276271001))
            .Items.Add(StringResources.GetCachedString(1276271050))
            If AppSession.Session.FeatureFlags.EditionLevel() >= 3 AndAlso AppHelpers.CheckEditionAndLicense() Then .Items.Add(StringResources.GetCachedString(1276270857))
            .Items.Add(StringResources.GetCachedString(1276270929))
            .Items.Add(StringResources.GetCachedString(1276274366))
            .Items.Add(StringResources.GetCachedString(1276274404))
            .Items.Add(StringResources.GetCachedString(1276274393))
            .Items.Add(StringResources.GetCachedString(1276274274))
            .Items.Add(StringResources.GetCachedString(1276274598))
            .Items.Add(StringResources.GetCachedString(1276274581))
            .Items.Add(StringResources.GetCachedString(1276274624))
            .Items.Add(StringResources.GetCachedString(1276274495))
            .Items.Add(StringResources.GetCachedString(1276274558))
            .Items.Add(StringResources.GetCachedString(1276273795))
            .Items.Add(StringResources.GetCachedString(1276273910))
            .Items.Add(StringResources.GetCachedString(1276273713))
            .Items.Add(StringResources.GetCachedString(1276273770))
            .Items.Add(StringResources.GetCachedString(1276273752))
            .SelectedIndex = 0
        End With
        With GetModeCombo()
            .Items.Clear()
            .Items.Add(StringResources.GetCachedString(1276644933))
            .Items.Add(StringResources.GetCachedString(1276274057))
            .Items.Add(StringResources.GetCachedString(1276274153))
            .SelectedIndex = 0
        End With
        With GetStatusCombo()
            .Items.Clear()
            .Items.Add(StringResources.GetCachedString(1276644933))
            .Items.Add(StringResources.GetCachedString(1276256797))
            .Items.Add(StringResources.GetCachedString(1276262286))
            .Items.Add(StringResources.GetCachedString(1276256854))
            .Items.Add(StringResources.GetCachedString(1276274121))
            .Items.Add(StringResources.GetCachedString(1276274141))
            .SelectedIndex = 0
        End With
        With GetTypeCombo()
            .Items.Clear()
            .Items.Add(StringResources.GetCachedString(1276644933))
            .Items.Add(StringResources.GetCachedString(1276256797))
            .Items.Add(StringResources.GetCachedString(1276262286))
            .Items.Add(StringResources.GetCachedString(1276256854))
            .Items.Add(StringResources.GetCachedString(1276274121))
            .Items.Add(StringResources.GetCachedString(1276274141))
            .SelectedIndex = 0
        End With
        GetIncludeCanceledCheck().Checked = CBool(Val(AppSession.Session.Logger.ReadSetting(Name, StringResources.GetCachedString(1276272520), False)))
        OnAdvancedToggled(GetIncludeCanceledCheck(), New EventArgs)
        GetCustomerBox().Configura(CType(1, TiposDados), GetCustomerLookupButton(), GetExportLink(), 0, False)
        GetDocumentToBox().Configura(CType(0, TiposDados), GetDocumentLookupButton(), GetPrintLink(), 0, False)
        GetDescriptionToBox().Configura(CType(1, TiposDados), GetDescriptionLookupButton(), GetClearSelectionLink(), 0, False)
        GetCompanyBox().Configura(CType(1, TiposDados), GetDescriptionLookupButton(), GetClearSelectionLink(), 0, False)
        GetTaxIdBox().Configura(CType(3, TiposDados), GetCodeLookupButton(), GetSelectAllLink(), 0, False)
        GetSearchTextBox().Configura(CType(3, TiposDados), Nothing, Nothing, 0, False)
        If AccessControl.HasFullAccess() = True Then
            GetDescriptionToBox().ReadOnly = True
            GetDescriptionLookupButton().Enabled = False
            GetDescriptionToBox().Text = CStr(AppSession.Session.Logger.UserName())
        End If
        _reportRenderer = New GridBinder
        _reportRenderer.Initialize(GetResultGrid(), False)
        FormStateHelpers.HookFormClosingSave(Me)
        IsBusy = True
    End Sub

    Private Sub RunReport()
        On Error GoTo errotrap
        Dim criteria, reportText, selection As String
        Dim resultList As NORRARA.Visual.ListView
        criteria = If(Val(GetCustomerBox().Text) <> 0, StringResources.GetCachedString(1277052218) & CStr(Val(GetCustomerBox().Text)), "") &
            If(Val(GetDescriptionToBox().Text) <> 0, StringResources.GetCachedString(1276146076) & CStr(Val(GetDescriptionToBox().Text)), "") &
            If(Val(GetCompanyBox().Text) <> 0, StringResources.GetCachedString(1276273968) & CStr(Val(GetCompanyBox().Text)), "") &
            If(Trim(GetSearchTextBox().Text) = "", "", StringResources.GetCachedString(1276273946) & Replace(GetSearchTextBox().Text, "'", "''") & StringResources.GetCachedString(1276645316)) &
            If(GetDocumentToBox().Text <> "", StringResources.GetCachedString(1276273985) & AppSession.GetDatabase().CarLike & Replace(GetDocumentToBox().Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), "") &
            BuildPeriodClause() &
            GetSituationFilter() &
            If(GetTaxIdBox().Text = "", "", StringResources.GetCachedString(1276273321) & Replace(GetTaxIdBox().Text, "'", "''") & StringResources.GetCachedString(1276189780))
        criteria &= If(GetIncludeCanceledCheck().Checked = False, "", StringResources.GetCachedString(1276273210) & AppSession.GetDatabase().CDataDB(GetRegisterDatePicker().Value, True) & StringResources.GetCachedString(1276273640) & AppSession.GetDatabase().CDataDB(GetIssueStartPicker().Value, True) & StringResources.GetCachedString(1276273445))
        criteria &= GetCodeDescription()
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)
        resultList = GetResultList()
        selection = FormStateHelpers.JoinCheckedItemNames(resultList, False, "")
        SetResultList(resultList)
        selection = StringResources.GetCachedString(1277063655) & If(selection <> "", StringResources.GetCachedString(1276644857), "") & selection
        reportText = StringResources.GetCachedString(1276273505) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276927322), CType(5, EnderecoService.TipoEntidade), CType(3, EnderecoService.TipoRegistro)) & StringResources.GetCachedString(1276645201) & criteria
        reportText &= StringResources.GetCachedString(1276776033)
        reportText = reportText & StringResources.GetCachedString(1276273125) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276644857) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276273096) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276927322), CType(5, EnderecoService.TipoEntidade), CType(3, EnderecoService.TipoRegistro)) & StringResources.GetCachedString(1276645201) & criteria
        reportText = reportText & StringResources.GetCachedString(1276644595) & selection
        If IsLoaded = True Then
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276276367), reportText, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276829225), StringResources.GetCachedString(1276848256), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276827944), New String("@"c, 30) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276827962), New String("@"c, 10) & StringResources.GetCachedString(1276641638), New String("@"c, 11) & StringResources.GetCachedString(1276641638)}, "", -1, False, False, True, 0, -1, Nothing, "", "")
        Else
            _reportRenderer.Fill(StringResources.GetCachedString(1276276367), reportText, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276829225), StringResources.GetCachedString(1276848256), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276827944), New String("@"c, 30) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276827962), New String("@"c, 10) & StringResources.GetCachedString(1276641638), New String("@"c, 11) & StringResources.GetCachedString(1276641638)}, True, True, Nothing)
        End If
        Exit Sub
errotrap:
        _queryFailed = True
        ExibeErros(Err.GetException(), "")
    End Sub

    Public Sub OnPickFirstLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        With My.Forms
            If FormStateHelpers.ShowOrActivateForm(.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), 0, DialogResult.None) = True Then
                My.Forms.ProductForm.PhoneBox().Text = GetTaxIdBox().Text
            End If
        End With
    End Sub

    Public Sub OnPickSecondLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        With My.Forms
            If FormStateHelpers.ShowOrActivateForm(.RecordEditForm19, False, False, True, True, StringResources.GetCachedString(1276645988), 0, DialogResult.None) = True Then
                My.Forms.RecordEditForm19.CodeTextBox().Text = GetDescriptionToBox().Text
            End If
        End With
    End Sub

    Public Sub OnPickThirdLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        With My.Forms
            If FormStateHelpers.ShowOrActivateForm(.CustomerForm2, False, False, True, True, StringResources.GetCachedString(1276645522), 0, DialogResult.None) = True Then
                My.Forms.CustomerForm2.NameBox().Text = GetCompanyBox().Text
            End If
        End With
    End Sub
End Class
