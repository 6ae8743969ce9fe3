' A report search form that builds SQL text from its filter controls and either fills an on-screen
' grid or hands the same query and column specs to the print preview form. Choosing a report type
' (0–5) rebuilds the ordering list and shows or hides the option groups and filters that type
' uses. The Search and View buttons both go through ExecutarConsulta, which records the preview
' flag in blnModoVisualizar and dispatches to EmitirListagem (type 0), EmitirResumo (type 1) or
' RelDet (types 2–5). Initialize must run before any query, because it creates the grid binder and
' fills the branch, period and report-type lists. Double-clicks and link labels open related entry
' forms preloaded with the current code.
Partial Public Class ReportSearchForm4
    ''' <summary>
    ''' Set by ExecutarConsulta before it calls a report builder; each builder reads it to choose
    ''' between PrintPreviewForm and the grid.
    ''' </summary>
    Private blnModoVisualizar As Boolean
    ''' <summary>
    ''' Created in Initialize and bound to DetailGrid; every non-preview report run fills the grid
    ''' through it.
    ''' </summary>
    Private oFlexGrid As GridBinder
    ''' <summary>
    ''' Compared with Pendente after a grid run so the form's status styling changes to Consultada
    ''' only from the pending state.
    ''' </summary>
    Public vConsultaOk As NORRARA.Visual.SituacaoConsultas
    ''' <summary>
    ''' Print mode picked by the user for a preview run. A value of -1 is treated as a cancel, and
    ''' the stored value is passed to FinishPrintOutput when the run ends.
    ''' </summary>
    Private ModosImpressao1 As NORRARA.Visual.ModosImpressao

    ''' <summary>
    ''' Shows or hides the code filter, its link, its search button and its description together, so
    ''' the four never get out of step. ReportTypeCombo_SelectedIndexChanged also calls it directly
    ''' to restore their state after hiding them.
    ''' </summary>
    Private Sub OptionByDate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptionByDate.CheckedChanged
        If OptionByDate.Checked Then
            CodeFilter.Visible = True
            CodeFilterLink.Visible = True
            CodeSearchButton.Visible = True
            CodeDescription.Visible = True
        Else
            CodeFilter.Visible = False
            CodeFilterLink.Visible = False
            CodeSearchButton.Visible = False
            CodeDescription.Visible = False
        End If
    End Sub

    Private Sub SecondSearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SecondSearchButton.Click
        ' Each lookup button opens the shared lookup dialog with its own title key and passes in
        ' the filter box it serves.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276647365), SecondCodeFilter, "", "", AddressSearchForm.FieldSlot.None, "")
    End Sub

    Private Sub NameSearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NameSearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), NameFilter, "", "", AddressSearchForm.FieldSlot.None, "")
    End Sub

    Private Sub CodeSearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CodeSearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), CodeFilter, "", "", AddressSearchForm.FieldSlot.None, "")
    End Sub

    Private Sub ReportTypeCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReportTypeCombo.SelectedIndexChanged
        ' Brings every type-dependent control back to a known base state before the Select applies
        ' the settings for the chosen type. The status styling is reset to pending, so any earlier
        ' result counts as stale.
        ResultList.Items.Clear()
        FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.Pendente)
        OptionsGroup.Visible = False
        PeriodOptionsGroup.Visible = False
        CodeFilter.Visible = False
        CodeFilterLink.Visible = False
        CodeSearchButton.Visible = False
        CodeDescription.Visible = False
        SecondCodeLink.Visible = True
        SecondCodeFilter.Visible = True
        SecondSearchButton.Visible = True
        SecondDescription.Visible = True
        IncludePartial.Visible = True
        IncludeInactive.Visible = True

        ' Val reads the leading number of the item text, so the type comes from the digits at the
        ' start of each ReportTypeCombo entry. Text with no leading digits gives 0. A value
        ' outside 0–5 leaves ResultList empty.
        Select Case Val(ReportTypeCombo.Text)
            ' The plain listing does not use the include checkboxes, so they are hidden for this
            ' type only.
            Case 0
                ResultList.Items.Add(StringResources.GetCachedString(1276178391), StringResources.GetCachedString(1276823479), "")
                ResultList.Items.Add(StringResources.GetCachedString(1276178224), StringResources.GetCachedString(1276819533), "")
                ResultList.Items.Add(StringResources.GetCachedString(1276178192), StringResources.GetCachedString(1276178242), "")
                IncludePartial.Visible = False
                IncludeInactive.Visible = False
            Case 1
                ResultList.Items.Add(StringResources.GetCachedString(1276177575), StringResources.GetCachedString(1276177545), "")
                ResultList.Items.Add(StringResources.GetCachedString(1276177641), StringResources.GetCachedString(1276177610), "")
                ResultList.Items.Add(StringResources.GetCachedString(1276177442), StringResources.GetCachedString(1276177413), "")
                ResultList.Items.Add(StringResources.GetCachedString(1276177438), StringResources.GetCachedString(1276177482), "")
                ResultList.Items.Add(StringResources.GetCachedString(1276177839), StringResources.GetCachedString(1276177808), "")
            ' Types 2 and 4 show the grouping options (OptionsGroup) and keep the second code
            ' filter visible.
            Case 2
                ResultList.Items.Add(StringResources.GetCachedString(1276829037), StringResources.GetCachedString(1276177610), "")
                ResultList.Items.Add(StringResources.GetCachedString(1276177892), StringResources.GetCachedString(1276177413), "")
                ResultList.Items.Add(StringResources.GetCachedString(1276177911), StringResources.GetCachedString(1276177482), "")
                OptionsGroup.Visible = True
                PeriodOptionsGroup.Visible = False
                ' The reset above hid the code filter controls. This call shows them again if
                ' OptionByDate is still checked.
                OptionByDate_CheckedChanged(OptionByDate, New System.EventArgs())
            ' Types 3 and 5 group by period instead, so the second code filter is hidden and
            ' emptied.
            Case 3
                ResultList.Items.Add(StringResources.GetCachedString(1276829037), StringResources.GetCachedString(1276177610), "")
                ResultList.Items.Add(StringResources.GetCachedString(1276177892), StringResources.GetCachedString(1276177413), "")
                ResultList.Items.Add(StringResources.GetCachedString(1276177911), StringResources.GetCachedString(1276177482), "")
                OptionsGroup.Visible = False
                PeriodOptionsGroup.Visible = True
                OptionByDate_CheckedChanged(OptionByDate, New System.EventArgs())
                SecondCodeLink.Visible = False
                SecondCodeFilter.Visible = False
                SecondSearchButton.Visible = False
                SecondDescription.Visible = False
                ' Clearing the text raises SecondCodeFilter_TextChanged, which also refreshes the
                ' description. Without it, a hidden code would still feed criteria in the listing
                ' and summary reports.
                SecondCodeFilter.Text = ""
            Case 4
                ResultList.Items.Add(StringResources.GetCachedString(1276177641), StringResources.GetCachedString(1276177610), "")
                ResultList.Items.Add(StringResources.GetCachedString(1276928682), StringResources.GetCachedString(1276177413), "")
                ResultList.Items.Add(StringResources.GetCachedString(1276177867), StringResources.GetCachedString(1276177482), "")
                OptionsGroup.Visible = True
                PeriodOptionsGroup.Visible = False
                OptionByDate_CheckedChanged(OptionByDate, New System.EventArgs())
            Case 5
                ResultList.Items.Add(StringResources.GetCachedString(1276177641), StringResources.GetCachedString(1276177610), "")
                ResultList.Items.Add(StringResources.GetCachedString(1276928682), StringResources.GetCachedString(1276177413), "")
                ResultList.Items.Add(StringResources.GetCachedString(1276177867), StringResources.GetCachedString(1276177482), "")
                OptionsGroup.Visible = False
                PeriodOptionsGroup.Visible = True
                OptionByDate_CheckedChanged(OptionByDate, New System.EventArgs())
                SecondCodeLink.Visible = False
                SecondCodeFilter.Visible = False
                SecondSearchButton.Visible = False
                SecondDescription.Visible = False
                SecondCodeFilter.Text = ""
        End Select

        ' Every ordering entry starts checked, so the default ORDER BY text uses all of them.
        ResultList.CheckAll(True)
    End Sub

    Private Sub SearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchButton.Click
        ExecutarConsulta(False)
    End Sub

    Private Sub ViewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ViewButton.Click
        ExecutarConsulta(True)
    End Sub

    ''' <summary>
    ''' Runs one report. A Search run (False) fills the grid and marks the form as consulted; a View
    ''' run (True) asks for a print mode first and finishes the print output afterwards. The form is
    ''' disabled for the whole run and re-enabled on every exit path.
    ''' </summary>
    Private Sub ExecutarConsulta(ByVal blnVisualizar As Boolean)
        blnModoVisualizar = blnVisualizar
        ' The report builders trap their own errors and return, so execution always comes back
        ' here to re-enable the form.
        Me.Enabled = False

        Select Case Val(ReportTypeCombo.Text)
            Case 0
                If blnVisualizar Then
                    ' A print mode of -1 means the mode dialog was cancelled, and the run stops
                    ' before any query is built.
                    ModosImpressao1 = ReportHelper.SelectPrintMode(True, True, Nothing, "", False, False)
                    If ModosImpressao1 = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                EmitirListagem()
            Case 1
                If blnVisualizar Then
                    ModosImpressao1 = ReportHelper.SelectPrintMode(True, True, Nothing, "", False, False)
                    If ModosImpressao1 = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                EmitirResumo()
            Case 2, 4
                ' This check runs before the print-mode prompt, so a missing code is reported
                ' without first asking for a mode. RelDet only adds the by-code grouping when the
                ' code is nonzero.
                If OptionByDate.Checked AndAlso Val(CodeFilter.Text) = 0 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276177702), MsgBoxStyle.Exclamation, "")
                    Me.Enabled = True
                    Exit Sub
                End If
                If blnVisualizar Then
                    ModosImpressao1 = ReportHelper.SelectPrintMode(True, True, Nothing, "", False, False)
                    If ModosImpressao1 = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                ' The second argument is True only for type 4, which skips the totals part. Types
                ' 2 and 4 are not period reports.
                RelDet(False, Val(ReportTypeCombo.Text) = 4)
            Case 3, 5
                If blnVisualizar Then
                    ModosImpressao1 = ReportHelper.SelectPrintMode(True, True, Nothing, "", False, False)
                    If ModosImpressao1 = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                ' Types 3 and 5 are period reports. As with 2 and 4, the higher number (5) is the
                ' variant without totals.
                RelDet(True, Val(ReportTypeCombo.Text) = 5)
        End Select

        ' This line is reached even after an error inside a builder, because those errors are
        ' handled inside the builder.
        Me.Enabled = True

        ' Only grid runs change the status styling. Preview runs leave it as it was.
        If Not blnVisualizar And vConsultaOk = NORRARA.Visual.SituacaoConsultas.Pendente Then
            FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.Consultada)
        End If

        If blnVisualizar Then
            ' Completes the preview output with the print mode chosen at the start of the run.
            ReportHelper.FinishPrintOutput(ModosImpressao1, True, False, False, "", False)
        End If

        Me.BringToFront()
        ' Returns the form to the front and gives it focus after the grid or preview has been
        ' produced.
        NORRARA.Visual.Forms.Foco(Me, True, True)
    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' CONFIGURAÇÕES
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)

        ' Refreshes the main window's entry for this form by title and name. The same call runs on
        ' close so the list there stays current.
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Me.Text, Me.Name, False)

        ' Called without arguments, so it only takes effect the first time (see the Static flag in
        ' Initialize).
        Call Initialize()

    End Sub

    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Me.Text, Me.Name, False)
        ' Disposes the form when it closes, so the next My.Forms access creates a new instance.
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' One-time setup of every list and binder the queries depend on. Pass True to force it to run
    ''' again.
    ''' </summary>
    Public Overloads Sub Initialize(Optional ByVal blnInicCampos As Boolean = False)
        ' A Static local keeps its value between calls, so every call after the first does nothing
        ' unless blnInicCampos is True.
        Static blnInicializado As Boolean

        If blnInicCampos OrElse Not blnInicializado Then
            Dim rsAux As NORRARA.Dados.Recordset = Nothing
            Dim sRotulo As String
            Dim ri As NORRARA.Visual.ItemText

            ' Both option groups occupy the same position; ReportTypeCombo shows at most one of
            ' them at a time.
            OptionsGroup.Left = PeriodOptionsGroup.Left
            OptionsGroup.Top = PeriodOptionsGroup.Top

            ' The first entry is a fixed item; the branch rows follow. Every entry starts
            ' unchecked, so by default no branch criterion is added.
            BranchList.Items.Clear()
            BranchList.Items.Add(StringResources.GetCachedString(1276177773))
            BranchList.SetItemChecked(BranchList.Items.Count - 1, False)

            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276177733), rsAux, "", True, "", False) > 0 Then
                Do While Not rsAux.EOF
                    ' Each entry starts with the numeric code, so Val(item) recovers it later in
                    ' MontaCriterioFiliais and OnListLinkClicked.
                    BranchList.Items.Add(Val(rsAux.Value(StringResources.GetCachedString(1276644844))) & StringResources.GetCachedString(1276641789) & rsAux.Value(StringResources.GetCachedString(1276650351)))
                    BranchList.SetItemChecked(BranchList.Items.Count - 1, False)
                    rsAux.MoveNext()
                Loop
            End If
            rsAux = Nothing
            BranchList.SelectedIndex = 0

            ' The combo is disabled while it is filled and enabled again only after the default
            ' entry is selected.
            PeriodCombo.Enabled = False
            PeriodCombo.Items.Add(StringResources.GetCachedString(1277126759))
            PeriodCombo.Items.Add(StringResources.GetCachedString(1277126724))
            PeriodCombo.Items.Add(StringResources.GetCachedString(1277127082))

            ' Each configured label is used twice: appended to a period combo entry and set as the
            ' caption of the matching grouping option. The combo entries and the options therefore
            ' always show the same names.
            sRotulo = AccountingRules.ReadConfiguredLabelD()
            PeriodCombo.Items.Add(StringResources.GetCachedString(1276993002) & sRotulo)
            OptionByCategory.Text = sRotulo

            sRotulo = AccountingRules.GetDefaultUnitCode()
            PeriodCombo.Items.Add(StringResources.GetCachedString(1276993009) & sRotulo)
            OptionByPeriod.Text = sRotulo

            sRotulo = AccountingRules.GetDefaultUnitName()
            PeriodCombo.Items.Add(StringResources.GetCachedString(1276993020) & sRotulo)
            OptionByRegion.Text = sRotulo

            sRotulo = AccountingRules.ReadConfiguredLabelA()
            PeriodCombo.Items.Add(StringResources.GetCachedString(1276992971) & sRotulo)
            OptionByGroup.Text = sRotulo

            sRotulo = AccountingRules.ReadConfiguredLabelB()
            PeriodCombo.Items.Add(StringResources.GetCachedString(1276992982) & sRotulo)
            OptionByBranch.Text = sRotulo

            sRotulo = AccountingRules.ReadConfiguredLabelC()
            PeriodCombo.Items.Add(StringResources.GetCachedString(1276992989) & sRotulo)
            OptionByName.Text = sRotulo

            ' When the query returns rows, a separator entry is added and then one ItemText per
            ' row. Its ItemData holds the row code, which ObterCampoPeriodo uses to tell these
            ' entries from the fixed ones.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277127043), rsAux, "", True, "", False) > 0 Then

                PeriodCombo.Items.Add(StringResources.GetCachedString(1277127105))

                Do While Not rsAux.EOF
                    ri = New NORRARA.Visual.ItemText("", "", "")
                    ri.Text = Val(rsAux.Value(StringResources.GetCachedString(1276647699))) & StringResources.GetCachedString(1276641789) & rsAux.Value(StringResources.GetCachedString(1276650351))
                    ri.ItemData = Val(rsAux.Value(StringResources.GetCachedString(1276647699)))
                    PeriodCombo.Items.Add(ri)
                    rsAux.MoveNext()
                Loop
            End If

            ' Index 3 is the first of the six label-based entries (three fixed entries come before
            ' it).
            PeriodCombo.SelectedIndex = 3
            PeriodCombo.Enabled = True

            OptionsGroup.Visible = False
            PeriodOptionsGroup.Visible = False

            ' The leading digits of these six entries are what Val(ReportTypeCombo.Text) reads
            ' elsewhere. Selecting index 0 raises SelectedIndexChanged, which builds the initial
            ' ordering list.
            ReportTypeCombo.Items.Clear()
            ReportTypeCombo.Items.Add(StringResources.GetCachedString(1276825726))
            ReportTypeCombo.Items.Add(StringResources.GetCachedString(1276177025))
            ReportTypeCombo.Items.Add(StringResources.GetCachedString(1276177122))
            ReportTypeCombo.Items.Add(StringResources.GetCachedString(1276177151))
            ReportTypeCombo.Items.Add(StringResources.GetCachedString(1276176929))
            ReportTypeCombo.Items.Add(StringResources.GetCachedString(1276176911))
            ReportTypeCombo.SelectedIndex = 0

            ' Binds each filter box to its search button and link label, declaring the name filter
            ' as text and the two code filters as integers.
            NameFilter.Configura(NORRARA.Visual.TiposDados.Texto, NameSearchButton, NameLink, 0, False)
            SecondCodeFilter.Configura(NORRARA.Visual.TiposDados.Inteiro, SecondSearchButton, SecondCodeLink, 0, False)
            CodeFilter.Configura(NORRARA.Visual.TiposDados.Inteiro, CodeSearchButton, CodeFilterLink, 0, False)

            ' The grid binder must exist before any Search run, because every report builder calls
            ' oFlexGrid.Fill.
            oFlexGrid = New GridBinder
            oFlexGrid.Initialize(DetailGrid, False)

            FormStateHelpers.HookFormClosingSave(Me)

            ' Set last, so an exception earlier in setup leaves the flag False and the next call
            ' tries again.
            blnInicializado = True
        End If
    End Sub

    ''' <summary>
    ''' Type 0 report: builds criteria from the second code, the name and the checked branches, then
    ''' orders by the checked ResultList entries.
    ''' </summary>
    Private Sub EmitirListagem()
        ' Any error is shown through ExibeErros and the sub returns normally to ExecutarConsulta.
        On Error GoTo Erro

        Dim sCriterios As String
        Dim Sql As String
        Dim OrderBy As String

        ' Each part is added only when its filter is set. Single quotes in the name are doubled so
        ' they stay inside the SQL string literal; for example, O'Neil becomes O''Neil.
        sCriterios = If(Val(SecondCodeFilter.Text) <> 0, StringResources.GetCachedString(1276176962) & Val(SecondCodeFilter.Text), "") & _
                     If(NameFilter.Text <> "", StringResources.GetCachedString(1276176989) & Replace(NameFilter.Text, "'", "''") & StringResources.GetCachedString(1276645316), "") & _
                     MontaCriterioFiliais()

        ' The joined criteria fragments go through the database's MontaCriteriosSql before they
        ' are placed in the query.
        sCriterios = AppSession.GetDatabase().MontaCriteriosSql(sCriterios, True)

        ' Joins the names of the checked ordering entries; with nothing checked, the ORDER BY text
        ' is whatever JoinCheckedItemNames returns for an empty selection.
        OrderBy = FormStateHelpers.JoinCheckedItemNames(ResultList, True, "")

        Sql = StringResources.GetCachedString(1276177291) & sCriterios & StringResources.GetCachedString(1276177238) & OrderBy

        ' Preview and grid runs receive the same title, SQL and column specs, so both show
        ' identical columns.
        If blnModoVisualizar Then
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276176524), Sql, _
                New String() {StringResources.GetCachedString(1276829225), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276858993)}, _
                "", -1, False, False, True, 0, -1, Nothing, "", "")
            Exit Sub
        End If

        ' The column spec array has three entries, one per column in the listing query.
        oFlexGrid.Fill(StringResources.GetCachedString(1276176524), Sql, _
            New String() {StringResources.GetCachedString(1276829225), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276858993)}, _
            True, True, Nothing)

        Exit Sub
Erro:
        NORRARA.Geral.ExibeErros(Err.GetException(), "")
    End Sub

    ''' <summary>
    ''' Type 1 report: uses the same criteria as the listing, but the query gains optional parts for
    ''' the two include checkboxes, and the column specs grow to match.
    ''' </summary>
    Private Sub EmitirResumo()
        On Error GoTo Erro

        Dim vCols() As String
        Dim sCriterios As String
        Dim OrderBy As String
        Dim Sql As String

        sCriterios = If(Val(SecondCodeFilter.Text) <> 0, StringResources.GetCachedString(1276176962) & Val(SecondCodeFilter.Text), "") & _
                     If(NameFilter.Text <> "", StringResources.GetCachedString(1276176989) & Replace(NameFilter.Text, "'", "''") & StringResources.GetCachedString(1276645316), "") & _
                     MontaCriterioFiliais()

        sCriterios = AppSession.GetDatabase().MontaCriteriosSql(sCriterios, True)

        OrderBy = FormStateHelpers.JoinCheckedItemNames(ResultList, True, "")

        ' Each checked include box inserts its own fragment. The unchecked form inserts the same
        ' fragment that is used between the criteria and OrderBy.
        Sql = StringResources.GetCachedString(1276176624) & _
              If(IncludePartial.Checked, StringResources.GetCachedString(1276176820), StringResources.GetCachedString(1276644595)) & _
              If(IncludeInactive.Checked, StringResources.GetCachedString(1276176870), StringResources.GetCachedString(1276644595)) & _
              StringResources.GetCachedString(1276176700) & sCriterios & StringResources.GetCachedString(1276644595) & OrderBy

        ' The first column spec depends on whether a second code is set, so filtering to one code
        ' changes how that column is described.
        vCols = New String() {If(Val(SecondCodeFilter.Text) = 0, StringResources.GetCachedString(1276829225), StringResources.GetCachedString(1276644140)), _
                              StringResources.GetCachedString(1276834912), _
                              New String("@"c, 40) & StringResources.GetCachedString(1276641638), _
                              StringResources.GetCachedString(1276844944), _
                              StringResources.GetCachedString(1276834650) & ReportHelper.BuildDelimiterText(True)}

        ' The extra specs are appended in the same order as the include fragments in the SQL,
        ' keeping specs aligned with columns. The base has 5 specs; with both boxes checked there
        ' are 7.
        If IncludePartial.Checked Then
            ReDim Preserve vCols(UBound(vCols) + 1)
            vCols(UBound(vCols)) = StringResources.GetCachedString(1276834912)
        End If

        If IncludeInactive.Checked Then
            ReDim Preserve vCols(UBound(vCols) + 1)
            vCols(UBound(vCols)) = StringResources.GetCachedString(1277068487)
        End If

        ' A preview run stops here. A grid run falls through to Fill with the same arguments.
        If blnModoVisualizar Then
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276693586), Sql, vCols, "", -1, False, False, True, 0, -1, Nothing, "", "")
            Exit Sub
        End If

        oFlexGrid.Fill(StringResources.GetCachedString(1276693586), Sql, vCols, True, True, Nothing)

        Exit Sub
Erro:
        NORRARA.Geral.ExibeErros(Err.GetException(), "")
    End Sub

    ''' <summary>
    ''' Types 2–5 detail report. blnPorPeriodo adds one period column; otherwise each checked
    ''' grouping option (or each code row) adds a column. When blnSemTotais is False, a totals part
    ''' is appended. Each added column gets a spec in vCols, a select expression in sCampo and a
    ''' totals expression in sTotais, so all three stay the same length.
    ''' </summary>
    Private Sub RelDet(ByVal blnPorPeriodo As Boolean, ByVal blnSemTotais As Boolean)
        On Error GoTo Erro

        Dim vCols() As String
        Dim sCampo, sTotais, Sql As String
        Dim iCodigo As Integer
        Dim OrderBy, sCriterios, sDias, sOperador As String
        Dim rs As NORRARA.Dados.Recordset = Nothing
        Dim blnTipoTaxa As Boolean

        ' Unlike the listing, the second code is not a criterion here. It only limits which codes
        ' the OptionByCode query returns.
        sCriterios = If(NameFilter.Text <> "", StringResources.GetCachedString(1276180112) & Replace(NameFilter.Text, "'", "''") & StringResources.GetCachedString(1276645316), "") & _
                     MontaCriterioFiliais()

        sCriterios = AppSession.GetDatabase().MontaCriteriosSql(sCriterios, True)

        ' Ordenação
        OrderBy = FormStateHelpers.JoinCheckedItemNames(ResultList, False, "")
        ' OrderBy always starts with a fixed fragment. With totals, a second fragment follows,
        ' plus a separator only when checked entries exist, so an empty selection leaves no
        ' trailing separator.
        OrderBy = StringResources.GetCachedString(1276903402) & _
                  If(blnSemTotais, "", StringResources.GetCachedString(1276180205) & If(OrderBy = "", "", StringResources.GetCachedString(1276644857))) & _
                  OrderBy

        ' Without totals there are 5 base specs. With totals there are 7, with two extra leading
        ' specs for the added columns of that layout.
        If blnSemTotais Then
            vCols = New String() {StringResources.GetCachedString(1276644140), _
                                  StringResources.GetCachedString(1276834912), _
                                  New String("@"c, 40) & StringResources.GetCachedString(1276641638), _
                                  New String("@"c, 20) & StringResources.GetCachedString(1276641638), _
                                  StringResources.GetCachedString(1276844944)}
            If IncludePartial.Checked Then
                ReDim Preserve vCols(UBound(vCols) + 1)
                vCols(UBound(vCols)) = StringResources.GetCachedString(1276834912)
            End If
            If IncludeInactive.Checked Then
                ReDim Preserve vCols(UBound(vCols) + 1)
                vCols(UBound(vCols)) = StringResources.GetCachedString(1277068487)
            End If
        Else
            ' Worked case: a type 2 run with IncludePartial and two grouping options checked gives
            ' 7 + 1 + 2 = 10 specs.
            vCols = New String() {StringResources.GetCachedString(1276644140), _
                                  StringResources.GetCachedString(1276644140), _
                                  StringResources.GetCachedString(1276644140), _
                                  StringResources.GetCachedString(1276834912), _
                                  New String("@"c, 40) & StringResources.GetCachedString(1276641638), _
                                  New String("@"c, 20) & StringResources.GetCachedString(1276641638), _
                                  StringResources.GetCachedString(1276844944)}
            If IncludePartial.Checked Then
                ReDim Preserve vCols(UBound(vCols) + 1)
                vCols(UBound(vCols)) = StringResources.GetCachedString(1276834912)
            End If
            If IncludeInactive.Checked Then
                ReDim Preserve vCols(UBound(vCols) + 1)
                vCols(UBound(vCols)) = StringResources.GetCachedString(1277068487)
            End If
        End If

        ' Both accumulators start from the same cached fragment. The separator logic below checks
        ' whether they are empty before joining.
        sCampo = StringResources.GetCachedString(1276644595)
        sTotais = StringResources.GetCachedString(1276644595)

        ' Period mode always adds exactly one column. ObterCampoPeriodo tells whether the selected
        ' period entry is a loaded code (blnTipoTaxa) or one of the fixed fields.
        If blnPorPeriodo Then
            iCodigo = 0
            blnTipoTaxa = False
            sCampo = ObterCampoPeriodo(blnTipoTaxa, iCodigo)

            ' ValExStr turns the typed day count into numeric text, which goes straight into the
            ' expression below.
            sDias = NORRARA.Numeros.ValExStr(DaysTextBox.Text, True)

            ' A nonzero day count wraps the field in a comparison against that count.
            ' RadioDetailMode chooses which of the two operators is used.
            If NORRARA.Numeros.ValEx(sDias, NORRARA.Numeros.TiposNumerosValEx.Padrao) <> 0 Then
                If RadioDetailMode.Checked Then
                    sOperador = StringResources.GetCachedString(1276919283)
                Else
                    sOperador = StringResources.GetCachedString(1276641573)
                End If

                ' For a code entry, the expression is first built from the code. It is then used
                ' twice inside the comparison, once on each side of the operator.
                If blnTipoTaxa Then
                    sCampo = StringResources.GetCachedString(1276180164) & iCodigo & StringResources.GetCachedString(1276180076)
                    sCampo = StringResources.GetCachedString(1276645193) & sCampo & sOperador & StringResources.GetCachedString(1276180393) & sCampo & StringResources.GetCachedString(1276682617) & sDias & StringResources.GetCachedString(1276180406)
                Else
                    sCampo = StringResources.GetCachedString(1276180367) & sCampo & sOperador & StringResources.GetCachedString(1276180380) & sCampo & StringResources.GetCachedString(1276682617) & sDias & StringResources.GetCachedString(1276180406)
                End If
            ElseIf blnTipoTaxa Then
                ' No day count: code entries and fixed fields each use their own wrapper without a
                ' comparison.
                sCampo = StringResources.GetCachedString(1276180164) & iCodigo & StringResources.GetCachedString(1276180466)
            Else
                sCampo = StringResources.GetCachedString(1276180287) & sCampo & StringResources.GetCachedString(1276180239)
            End If

            ' The separator is prefixed unconditionally here, because the period expression always
            ' follows the base columns in the SELECT.
            sCampo = StringResources.GetCachedString(1276644857) & sCampo
            sTotais = sTotais & If(sTotais = "", "", StringResources.GetCachedString(1276644857)) & StringResources.GetCachedString(1276180253)

            ' One spec for the single period column, keeping vCols in step with sCampo and
            ' sTotais.
            ReDim Preserve vCols(UBound(vCols) + 1)
            vCols(UBound(vCols)) = StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True)
        Else
            ' Each checked option below adds one column, one select expression built around its
            ' configured label, and one totals entry, in the fixed order Category, Period, Region,
            ' Group, Branch, Name, Date, Code.
            If OptionByCategory.Checked Then
                ReDim Preserve vCols(UBound(vCols) + 1)
                vCols(UBound(vCols)) = StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True)
                sCampo = sCampo & If(sCampo = "", "", StringResources.GetCachedString(1276644857)) & StringResources.GetCachedString(1276180328) & AccountingRules.ReadConfiguredLabelD() & StringResources.GetCachedString(1276644207)
                sTotais = sTotais & If(sTotais = "", "", StringResources.GetCachedString(1276644857)) & StringResources.GetCachedString(1276180253)
            End If

            If OptionByPeriod.Checked Then
                ReDim Preserve vCols(UBound(vCols) + 1)
                vCols(UBound(vCols)) = StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True)
                sCampo = sCampo & If(sCampo = "", "", StringResources.GetCachedString(1276644857)) & StringResources.GetCachedString(1276180296) & AccountingRules.GetDefaultUnitCode() & StringResources.GetCachedString(1276644207)
                sTotais = sTotais & If(sTotais = "", "", StringResources.GetCachedString(1276644857)) & StringResources.GetCachedString(1276180253)
            End If

            If OptionByRegion.Checked Then
                ReDim Preserve vCols(UBound(vCols) + 1)
                vCols(UBound(vCols)) = StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True)
                sCampo = sCampo & If(sCampo = "", "", StringResources.GetCachedString(1276644857)) & StringResources.GetCachedString(1276179623) & AccountingRules.GetDefaultUnitName() & StringResources.GetCachedString(1276644207)
                sTotais = sTotais & If(sTotais = "", "", StringResources.GetCachedString(1276644857)) & StringResources.GetCachedString(1276180253)
            End If

            If OptionByGroup.Checked Then
                ReDim Preserve vCols(UBound(vCols) + 1)
                vCols(UBound(vCols)) = StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True)
                sCampo = sCampo & If(sCampo = "", "", StringResources.GetCachedString(1276644857)) & StringResources.GetCachedString(1276179586) & AccountingRules.ReadConfiguredLabelA() & StringResources.GetCachedString(1276644207)
                sTotais = sTotais & If(sTotais = "", "", StringResources.GetCachedString(1276644857)) & StringResources.GetCachedString(1276180253)
            End If

            If OptionByBranch.Checked Then
                ReDim Preserve vCols(UBound(vCols) + 1)
                vCols(UBound(vCols)) = StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True)
                sCampo = sCampo & If(sCampo = "", "", StringResources.GetCachedString(1276644857)) & StringResources.GetCachedString(1276179609) & AccountingRules.ReadConfiguredLabelB() & StringResources.GetCachedString(1276644207)
                sTotais = sTotais & If(sTotais = "", "", StringResources.GetCachedString(1276644857)) & StringResources.GetCachedString(1276180253)
            End If

            If OptionByName.Checked Then
                ReDim Preserve vCols(UBound(vCols) + 1)
                vCols(UBound(vCols)) = StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True)
                sCampo = sCampo & If(sCampo = "", "", StringResources.GetCachedString(1276644857)) & StringResources.GetCachedString(1276179700) & AccountingRules.ReadConfiguredLabelC() & StringResources.GetCachedString(1276644207)
                sTotais = sTotais & If(sTotais = "", "", StringResources.GetCachedString(1276644857)) & StringResources.GetCachedString(1276180253)
            End If

            ' The date-option column needs a nonzero CodeFilter value. For type 2/4 runs,
            ' ExecutarConsulta has already rejected a zero code while OptionByDate is checked.
            If OptionByDate.Checked And Not Val(CodeFilter.Text) = 0 Then
                ReDim Preserve vCols(UBound(vCols) + 1)
                vCols(UBound(vCols)) = StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True)
                sCampo = sCampo & If(sCampo = "", "", StringResources.GetCachedString(1276644857)) & StringResources.GetCachedString(1276179667) & Val(CodeFilter.Text) & StringResources.GetCachedString(1276179548)
                sTotais = sTotais & If(sTotais = "", "", StringResources.GetCachedString(1276644857)) & StringResources.GetCachedString(1276180253)
            End If

            ' Adds one column per code row returned, for every code when no second code is set or
            ' for that single code otherwise. The column count therefore depends on the data.
            If OptionByCode.Checked Then
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276179903) & _
                        If(Val(SecondCodeFilter.Text) = 0, StringResources.GetCachedString(1276179919), StringResources.GetCachedString(1276179950) & Val(SecondCodeFilter.Text)), _
                        rs, "", True, "", False) > 0 Then
                    Do While Not rs.EOF
                        ' The code is embedded twice in each expression, so the column it builds
                        ' is specific to that code.
                        iCodigo = CInt(Val(rs.Value(StringResources.GetCachedString(1276647699))))
                        ReDim Preserve vCols(UBound(vCols) + 1)
                        vCols(UBound(vCols)) = StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True)
                        sCampo = sCampo & If(sCampo = "", "", StringResources.GetCachedString(1276644857)) & StringResources.GetCachedString(1276180164) & iCodigo & StringResources.GetCachedString(1276179798) & iCodigo & StringResources.GetCachedString(1276681075)
                        sTotais = sTotais & If(sTotais = "", "", StringResources.GetCachedString(1276644857)) & StringResources.GetCachedString(1276180253)
                        rs.MoveNext()
                    Loop
                End If
            End If
        End If

        ' The main query is built from the base fragments, an extra fragment only when totals are
        ' wanted, the include fragments in the same order as their specs, the grouping
        ' expressions, and the criteria.
        Sql = StringResources.GetCachedString(1276903352) & _
              If(blnSemTotais, "", StringResources.GetCachedString(1276179170)) & _
              StringResources.GetCachedString(1276179137) & _
              If(IncludePartial.Checked, StringResources.GetCachedString(1276176820), StringResources.GetCachedString(1276644595)) & _
              If(IncludeInactive.Checked, StringResources.GetCachedString(1276176870), StringResources.GetCachedString(1276644595)) & _
              sCampo & StringResources.GetCachedString(1276179375) & sCriterios

        ' The totals part reuses the same criteria and adds one fragment per checked include box
        ' and one sTotais entry per grouping column, so its column list lines up with the main
        ' part.
        If Not blnSemTotais Then
            Sql &= StringResources.GetCachedString(1276776033)
            Sql = Sql & StringResources.GetCachedString(1276179334) & _
                  If(IncludePartial.Checked, StringResources.GetCachedString(1276179291), StringResources.GetCachedString(1276644595)) & _
                  If(IncludeInactive.Checked, StringResources.GetCachedString(1276179291), StringResources.GetCachedString(1276644595)) & _
                  sTotais & StringResources.GetCachedString(1276178610) & sCriterios & StringResources.GetCachedString(1276178680)
        End If

        ' Ordering is applied once, after both parts.
        Sql = Sql & StringResources.GetCachedString(1276644595) & OrderBy

        ' The title gets a suffix for period reports. The preview receives one extra spec argument
        ' that the grid Fill does not take.
        If blnModoVisualizar Then
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276178473) & If(blnPorPeriodo, StringResources.GetCachedString(1276178438), ""), _
                Sql, vCols, StringResources.GetCachedString(1276644140), -1, False, False, True, 0, -1, Nothing, "", "")
            Exit Sub
        End If

        oFlexGrid.Fill(StringResources.GetCachedString(1276178473) & If(blnPorPeriodo, StringResources.GetCachedString(1276178438), ""), Sql, vCols, True, True, Nothing)

        Exit Sub
Erro:
        NORRARA.Geral.ExibeErros(Err.GetException(), "")
    End Sub

    ''' <summary>
    ''' Opens the record behind the double-clicked row. The target form and the column read depend
    ''' on the report type and on the row's leading text.
    ''' </summary>
    Private Sub DetailGrid_DblClick(ByVal iLinha As Integer, ByVal iColuna As Integer) Handles DetailGrid.DblClick
        ' Any failure while opening or filling a form is ignored, so a double-click never raises
        ' an error.
        On Error Resume Next

        ' A negative row index opens the record entry form empty instead of reading a row.
        If iLinha < 0 Then
            FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEntryForm, False, False, True, True, StringResources.GetCachedString(1276647365), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
        Else
            Select Case Val(ReportTypeCombo.Text)
                Case 0, 1
                    If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEntryForm, False, False, True, True, StringResources.GetCachedString(1276647365), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
                        ' The code is read from column 0 of the grid's current row
                        ' (DetailGrid.Row), not from iLinha. It is written only when
                        ' ShowOrActivateForm returns True.
                        My.Forms.RecordEntryForm.CodeBox.Text = DetailGrid.TextMatrix(DetailGrid.Row, 0)
                    End If
                Case 2, 3, 4, 5
                    ' In detail reports, rows whose first five characters match a cached marker
                    ' carry a record code in column 1; all other rows carry a product value in
                    ' column 0.
                    If Strings.Left(DetailGrid.TextMatrix(DetailGrid.Row, 0), 5) = StringResources.GetCachedString(1276178454) Then
                        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEntryForm, False, False, True, True, StringResources.GetCachedString(1276647365), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
                            ' A cached fragment is removed from column 1 and the rest is converted
                            ' to a number with Val.
                            My.Forms.RecordEntryForm.CodeBox.Text = Val(Replace(DetailGrid.TextMatrix(DetailGrid.Row, 1), StringResources.GetCachedString(1276645193), ""))
                        End If
                    Else
                        ' Non-marker rows open the product form and copy column 0 into its
                        ' PhoneBox.
                        If FormStateHelpers.ShowOrActivateForm(My.Forms.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
                            My.Forms.ProductForm.PhoneBox.Text = DetailGrid.TextMatrix(DetailGrid.Row, 0)
                        End If
                    End If
                Case Else
                    FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEntryForm, False, False, True, True, StringResources.GetCachedString(1276647365), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
            End Select
        End If

        On Error GoTo 0
    End Sub

    Public Sub OnCodeLinkClicked(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles SecondCodeLink.LinkClicked

        Dim Changed As Boolean
        ' Opens the record entry form and copies the second code into it only when
        ' ShowOrActivateForm reports True. The two link handlers below follow the same pattern for
        ' their own forms.
        Changed = FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEntryForm, False, False, True, True, StringResources.GetCachedString(1276647365), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
        If Changed Then
            My.Forms.RecordEntryForm.CodeBox.Text = SecondCodeFilter.Text
        End If

    End Sub

    Public Sub OnDescriptionLinkClicked(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles NameLink.LinkClicked

        Dim Changed As Boolean
        Changed = FormStateHelpers.ShowOrActivateForm(My.Forms.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
        If Changed Then
            My.Forms.ProductForm.PhoneBox.Text = NameFilter.Text
        End If

    End Sub

    Public Sub OnSecondLinkClicked(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles CodeFilterLink.LinkClicked

        Dim Changed As Boolean
        Changed = FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
        If Changed Then
            My.Forms.RecordEditorForm5.CodeBox.Text = CodeFilter.Text
        End If

    End Sub

    Private Sub SecondCodeFilter_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SecondCodeFilter.TextChanged
        ' Refreshes the description next to the code on every keystroke. Val turns non-numeric
        ' text into 0 before the lookup.
        SecondDescription.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276684334), StringResources.GetCachedString(1276823411) & Val(SecondCodeFilter.Text), False)
    End Sub

    Private Sub NameFilter_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NameFilter.TextChanged
        ' Same lookup for the name, with single quotes doubled so the text stays a valid SQL
        ' literal.
        NameDescription.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Replace(NameFilter.Text, "'", "''") & StringResources.GetCachedString(1276645316), False)
    End Sub

    Private Sub CodeFilter_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CodeFilter.TextChanged
        ' Reads the description for the code filter from its own table and field, again using the
        ' numeric value from Val.
        CodeDescription.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(CodeFilter.Text), False)
    End Sub

    Public Sub OnListLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ListPickLink.LinkClicked
        Dim Changed As Boolean
        Changed = FormStateHelpers.ShowOrActivateForm(My.Forms.PageEntryForm, False, False, True, True, StringResources.GetCachedString(1276645968), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
        If Changed Then
            ' Val(BranchList.Text) takes the leading code of the selected branch entry, which
            ' Initialize built as code, separator and name.
            My.Forms.PageEntryForm.CodeBox.Text = Val(BranchList.Text)
        End If
    End Sub

    ''' <summary>
    ''' Builds the branch criterion from the checked BranchList entries and returns an empty string
    ''' when none is checked. The callers then add no branch filter at all.
    ''' </summary>
    Private Function MontaCriterioFiliais() As String
        If BranchList.CheckedIndices.Count <= 0 Then
            MontaCriterioFiliais = ""
        Else
            Dim sLista As String = ""
            For i As Integer = 0 To BranchList.Items.Count - 1
                If BranchList.GetItemChecked(i) Then
                    ' For each checked entry, its leading code (from Val) is wrapped in fragments,
                    ' and entries are joined with a separator. For example, checking entries
                    ' beginning 12 and 30 gives two wrapped codes joined once.
                    sLista = sLista & If(sLista = "", "", StringResources.GetCachedString(1276944465)) & StringResources.GetCachedString(1276178530) & Val(BranchList.Items(i)) & StringResources.GetCachedString(1276644595)
                End If
            Next
            ' The joined list is wrapped in opening and closing fragments only when at least one
            ' entry was checked.
            sLista = StringResources.GetCachedString(1276835723) & sLista & StringResources.GetCachedString(1276644587)
            MontaCriterioFiliais = sLista
        End If
    End Function

    ''' <summary>
    ''' Returns the expression for the selected period entry and reports through the ByRef arguments
    ''' whether it is a loaded code (blnTipoTaxa) and which code it is.
    ''' </summary>
    Private Function ObterCampoPeriodo(ByRef blnTipoTaxa As Boolean, ByRef iCodigo As Integer) As String
        ' A nonzero ItemData means one of the query-loaded ItemText entries from Initialize. The
        ' field text is then left empty, and RelDet builds the expression from iCodigo instead.
        If Val(NORRARA.Visual.Forms.ItemData(PeriodCombo, -1)) <> 0 Then
            blnTipoTaxa = True
            iCodigo = CInt(Val(NORRARA.Visual.Forms.ItemData(PeriodCombo, -1)))
            ObterCampoPeriodo = ""
        Else
            blnTipoTaxa = False
            iCodigo = 0
            ' The fixed entries are told apart by the leading number of their text, 1 to 8.
            Select Case Val(PeriodCombo.Text)
                Case 1
                    ObterCampoPeriodo = StringResources.GetCachedString(1277140707)
                Case 2
                    ObterCampoPeriodo = StringResources.GetCachedString(1277140728)
                Case 3
                    ObterCampoPeriodo = StringResources.GetCachedString(1276843849)
                Case 4
                    ObterCampoPeriodo = StringResources.GetCachedString(1276989496)
                Case 5
                    ObterCampoPeriodo = StringResources.GetCachedString(1276989445)
                Case 6
                    ObterCampoPeriodo = StringResources.GetCachedString(1276989462)
                Case 7
                    ObterCampoPeriodo = StringResources.GetCachedString(1276989539)
                Case 8
                    ObterCampoPeriodo = StringResources.GetCachedString(1276989548)
                ' Any other leading number, including 0 for text without digits, falls back to a
                ' default field.
                Case Else
                    ObterCampoPeriodo = StringResources.GetCachedString(1277095414)
            End Select
        End If
    End Function
End Class
