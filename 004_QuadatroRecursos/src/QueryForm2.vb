#Region " Imports "

Imports NORRARA.Geral
Imports NORRARA.Visual

#End Region

Partial Public Class QueryForm2

    ''' <summary>
    ''' Print mode chosen in BefConsulta when the visualize button is used. Comparing it with
    ''' Cancelada aborts before any query runs. Otherwise it is handed to FinishPrintOutput once the
    ''' query routine has configured PrintPreviewForm.
    ''' </summary>
    Private bApresenta As NORRARA.Visual.ModosImpressao
    ''' <summary>
    ''' Copied from bpTBViewer at the start of BefConsulta, before BefGrupo or
    ''' BefConsultaMovimentacao runs. Both routines read it to decide whether the built query goes
    ''' to PrintPreviewForm (True) or fills GetResultGrid (False).
    ''' </summary>
    Private mbFlagGrupo As Boolean
    ''' <summary>
    ''' Reset to False by each BefConsulta call and set to True only by the error handlers of the
    ''' two query routines. While True, BefConsulta applies no ConsultaOk style and finishes no
    ''' print output.
    ''' </summary>
    Private mbErroConsulta As Boolean
    ''' <summary>
    ''' Created and bound to GetResultGrid only in Initialize, so grid fills depend on Initialize
    ''' having run; the Load handler guarantees that. Each forced Initialize replaces it with a
    ''' fresh binder.
    ''' </summary>
    Private mclsSQLConsultaGrupo As GridBinder

    ''' <summary>
    ''' Read by BefConsulta: the ConsultaOk style is applied only while this still equals
    ''' NovaConsulta.
    ''' </summary>
    Public vConsultaOk As NORRARA.Visual.SituacaoConsultas
    ''' <summary>
    ''' Lets Initialize run its setup once unless the caller forces it.
    ''' </summary>
    Private mbInicializado As Boolean

    ''' <summary>
    ''' Rebuilds the selectable column list for the chosen query kind and resets the form to the
    ''' NovaConsulta style, so results from an earlier kind are no longer shown as current. The
    ''' period pickers and the code-from label are disabled first and re-enabled only for kind 1.
    ''' </summary>
    Private Sub KindCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles KindCombo.SelectedIndexChanged

        ' Cleared first so switching kinds never leaves entries from the previous kind in the
        ' list.
        GetResultList.Items.Clear()
        PeriodFromPicker.Enabled = False
        PeriodToPicker.Enabled = False
        GetCodeFromLabel.Enabled = False

        FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.NovaConsulta)

        ' Val reads only the leading number of the item text. Text without leading digits gives 0
        ' and selects case 0; any number other than 0 or 1 leaves the list empty.
        Select Case Val(KindCombo.Text)

            ' Each row pairs two cached strings plus an empty third value; a few rows repeat the
            ' same key for both. JoinCheckedItemNames later builds the field list from the checked
            ' rows.
            Case 0
                GetResultList.Items.Add(StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276778758), String.Empty)
                GetResultList.Items.Add(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276819533), String.Empty)
                GetResultList.Items.Add(StringResources.GetCachedString(1276847077), StringResources.GetCachedString(1276907837), String.Empty)
                GetResultList.Items.Add(StringResources.GetCachedString(1276846205), StringResources.GetCachedString(1277007358), String.Empty)
                GetResultList.Items.Add(StringResources.GetCachedString(1276847058), StringResources.GetCachedString(1275771239), String.Empty)
                GetResultList.Items.Add(StringResources.GetCachedString(1276846102), StringResources.GetCachedString(1275771257), String.Empty)
                GetResultList.Items.Add(StringResources.GetCachedString(1276846230), StringResources.GetCachedString(1276846230), String.Empty)
                GetResultList.Items.Add(StringResources.GetCachedString(1276846323), StringResources.GetCachedString(1276846323), String.Empty)
                GetResultList.Items.Add(StringResources.GetCachedString(1276846175), StringResources.GetCachedString(1276846175), String.Empty)
                GetResultList.Items.Add(StringResources.GetCachedString(1276846874), StringResources.GetCachedString(1276923469), String.Empty)

            Case 1
                GetResultList.Items.Add(StringResources.GetCachedString(1275771208), StringResources.GetCachedString(1275771229), String.Empty)
                GetResultList.Items.Add(StringResources.GetCachedString(1275774652), StringResources.GetCachedString(1275774609), String.Empty)
                GetResultList.Items.Add(StringResources.GetCachedString(1275774704), StringResources.GetCachedString(1275774661), String.Empty)
                GetResultList.Items.Add(StringResources.GetCachedString(1275774502), StringResources.GetCachedString(1275774523), String.Empty)
                GetResultList.Items.Add(StringResources.GetCachedString(1275774484), StringResources.GetCachedString(1275760805), String.Empty)
                GetResultList.Items.Add(StringResources.GetCachedString(1275774573), StringResources.GetCachedString(1275760797), String.Empty)

                ' Only kind 1 uses a period range, since BefConsultaMovimentacao reads both period
                ' pickers, so the date controls are enabled only here.
                PeriodFromPicker.Enabled = True
                PeriodToPicker.Enabled = True
                GetCodeFromLabel.Enabled = True

        End Select

        ' Every row starts checked, so a query run without changes includes all listed columns.
        GetResultList.CheckAll(True)

    End Sub

    Private Sub GetQueryButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetQueryButton.Click

        ' False sends the result to the on-screen grid rather than to the print path.
        BefConsulta(False)

    End Sub

    Private Sub GetVisualizeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetVisualizeButton.Click

        ' True sends the result through the print-mode dialog and PrintPreviewForm instead of the
        ' grid.
        BefConsulta(True)

    End Sub

    ''' <summary>
    ''' Runs one query for the current kind. It stores the output target, clears the error flag,
    ''' disables the form during the work, dispatches on KindCombo, re-enables, and then either
    ''' marks the grid result as ConsultaOk or finishes the print output.
    ''' </summary>
    Private Sub BefConsulta(ByVal bpTBViewer As Boolean)

        mbFlagGrupo = bpTBViewer
        mbErroConsulta = False

        ' The form stays disabled while the query runs. Each early exit below must re-enable it,
        ' as both cancel branches do, or the form is left unusable.
        Me.Enabled = False

        Select Case Val(KindCombo.Text)

            Case 0

                If bpTBViewer Then

                    ' The print mode is asked for before the query is built, so a cancel skips the
                    ' query entirely and leaves the grid untouched.
                    bApresenta = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If bApresenta = NORRARA.Visual.ModosImpressao.Cancelada Then

                        Me.Enabled = True
                        Exit Sub

                    End If

                End If

                BefGrupo()

            Case 1

                If bpTBViewer Then

                    bApresenta = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)

                    If bApresenta = NORRARA.Visual.ModosImpressao.Cancelada Then

                        Me.Enabled = True
                        Exit Sub

                    End If

                End If

                BefConsultaMovimentacao()

        End Select

        Me.Enabled = True

        ' The status style changes only on the grid path, with no query error, and only while the
        ' status is still NovaConsulta.
        If Not bpTBViewer And Not mbErroConsulta And vConsultaOk = SituacaoConsultas.NovaConsulta Then

            FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.ConsultaOk)

        End If

        ' Print output is finished with the mode chosen earlier, and only when the query routine
        ' reported no error.
        If bpTBViewer And Not mbErroConsulta Then
            ReportHelper.FinishPrintOutput(bApresenta, True, False, False, String.Empty, False)
        End If

        ' Brings this form forward and returns focus to it after the query or print output.
        Me.BringToFront()
        NORRARA.Visual.Forms.Foco(Me, True, True)

    End Sub

    Private Sub GetCodeFromLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetCodeFromLookup.Click

        ' The chosen code is written into GetCodeFromInput, which raises its TextChanged handler
        ' and refreshes GetNameFromInput.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646742), GetCodeFromInput, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub GetCodeToLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetCodeToLookup.Click

        ' Same lookup for the code-to input; its TextChanged handler refreshes GetNameToInput.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), GetCodeToInput, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub QueryForm2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Sets the icon and registers the window before Initialize(False). Initialize does nothing
        ' if the form was already initialized.
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)
        My.Forms.MainForm.RegisterWindow(Me.Text, Me.Name, False)
        Initialize(False)
    End Sub

    Private Sub QueryForm2_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Calls RegisterWindow with the same arguments as on load before disposing the form.
        My.Forms.MainForm.RegisterWindow(Me.Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Fills the status and kind combos, sets default dates, configures the numeric code inputs and
    ''' creates the grid binder. With bpForce True it runs again even after a first initialization,
    ''' rebuilding every list and replacing the binder.
    ''' </summary>
    Public Sub Initialize(Optional ByVal bpForce As Boolean = False)

        If bpForce OrElse Not mbInicializado Then

            GetStatusCombo.Items.Clear()
            GetStatusCombo.Items.Add(StringResources.GetCachedString(1276644933))
            GetStatusCombo.Items.Add(StringResources.GetCachedString(1275774538))
            GetStatusCombo.Items.Add(StringResources.GetCachedString(1275774552))
            ' Index 0 holds the same cached string that both query routines compare against. While
            ' it is selected, no status criterion is added.
            GetStatusCombo.SelectedIndex = 0

            GetDateStartPicker.Value = Today
            ' The first period date is built as text from two cached strings plus today's month
            ' and year, then parsed by CDate. CDate parsing follows the current culture's date
            ' format.
            PeriodFromPicker.Value = CDate(StringResources.GetCachedString(1276828391) & Month(Today) & StringResources.GetCachedString(1276685616) & Year(Today))
            PeriodToPicker.Value = Today

            KindCombo.Items.Clear()
            KindCombo.Items.Add(StringResources.GetCachedString(1276825726))
            KindCombo.Items.Add(StringResources.GetCachedString(1275774894))

            ' After Clear the index is -1, so setting it to 0 raises
            ' KindCombo_SelectedIndexChanged, which populates GetResultList for kind 0.
            KindCombo.SelectedIndex = 0

            ' Both code inputs accept numbers only and are tied to their lookup button and link
            ' label. The year input gets neither.
            GetCodeToInput.Configura(TiposDados.Informa_Numeros, GetCodeToLookup, GetCodeToLink, 0, False)

            GetCodeFromInput.Configura(TiposDados.Informa_Numeros, GetCodeFromLookup, GetCodeFromLink, 0, False)

            GetYearInput.Configura(TiposDados.Informa_Numeros, Nothing, Nothing, 0, False)

            mclsSQLConsultaGrupo = New GridBinder
            mclsSQLConsultaGrupo.Initialize(GetResultGrid, False)

            ' Registers the closing-save hook on this form, inside the guarded block so it is
            ' added once per initialization pass.
            FormStateHelpers.HookFormClosingSave(Me)
            mbInicializado = True
        End If

    End Sub

    ''' <summary>
    ''' Builds and runs the kind 0 query. Each filter adds its clause only when filled: text fields
    ''' are wrapped in the database's CarLike marker on both sides, and numeric fields pass through
    ''' Val, so blank or zero adds nothing. The start date is always appended. MontaCriteriosSql
    ''' then shapes the criteria before the checked fields are added.
    ''' </summary>
    Private Sub BefGrupo()

        ' Any runtime error jumps to L0, which flags the failure for BefConsulta.
        On Error GoTo L0

        ' Example: a name filter of O'Neil becomes O''Neil between two CarLike markers, keeping
        ' the apostrophe inside the quoted literal. A year of abc gives Val 0, so no year clause
        ' is added. The status clause uses Val of the combo text, so only its leading number is
        ' used.
        Dim wCriterio As String =
            If(NameFilterInput.Text <> String.Empty,
                StringResources.GetCachedString(1276944262) & AppSession.GetDatabase().CarLike & Replace(NameFilterInput.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316),
                String.Empty) &
            If(GetDescriptionInput.Text <> String.Empty,
                StringResources.GetCachedString(1275774950) & AppSession.GetDatabase().CarLike & Replace(GetDescriptionInput.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316),
                String.Empty) &
            If(ExtraDescriptionInput.Text <> String.Empty,
                StringResources.GetCachedString(1275774974) & AppSession.GetDatabase().CarLike & Replace(ExtraDescriptionInput.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316),
                String.Empty) &
            If(Val(GetYearInput.Text) <> 0, StringResources.GetCachedString(1276980584) & Val(GetYearInput.Text), String.Empty) &
            If(Val(GetCodeToInput.Text) <> 0, StringResources.GetCachedString(1275774935) & Val(GetCodeToInput.Text), String.Empty) &
            If(Val(GetCodeFromInput.Text) <> 0, StringResources.GetCachedString(1275774766) & Val(GetCodeFromInput.Text), String.Empty) &
            If(GetStatusCombo.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1275774722) & Val(GetStatusCombo.Text), String.Empty) &
            StringResources.GetCachedString(1275774747) & AppSession.GetDatabase().CDataDB(CStr(GetDateStartPicker.Value), True)

        wCriterio = AppSession.GetDatabase().MontaCriteriosSql(wCriterio, True)

        Dim wCampos As String
        Dim wSql As String
        ' Joins the names of the checked GetResultList rows. The Boolean passed here differs from
        ' the one in BefConsultaMovimentacao.
        wCampos = FormStateHelpers.JoinCheckedItemNames(GetResultList, True, String.Empty)

        wSql = StringResources.GetCachedString(1275774832) & wCriterio & StringResources.GetCachedString(1276644595) & wCampos

        ' The column format array passed to PrintPreviewForm matches the one passed to the grid
        ' binder below, so any change must be made to both to keep print and screen columns alike.
        If mbFlagGrupo Then
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275774054), wSql,
                New String() {
                    StringResources.GetCachedString(1276829225), New String("@"c, 40) & StringResources.GetCachedString(1276641638),
                    StringResources.GetCachedString(1276173388), StringResources.GetCachedString(1276829242),
                    StringResources.GetCachedString(1276834650) & ReportHelper.BuildDelimiterText(True),
                    StringResources.GetCachedString(1276848256), StringResources.GetCachedString(1276848256),
                    StringResources.GetCachedString(1275774025), StringResources.GetCachedString(1276848256)
                },
                String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

        Else

            mclsSQLConsultaGrupo.Fill(StringResources.GetCachedString(1275774054), wSql,
                New String() {
                    StringResources.GetCachedString(1276829225), New String("@"c, 40) & StringResources.GetCachedString(1276641638),
                    StringResources.GetCachedString(1276173388), StringResources.GetCachedString(1276829242),
                    StringResources.GetCachedString(1276834650) & ReportHelper.BuildDelimiterText(True),
                    StringResources.GetCachedString(1276848256), StringResources.GetCachedString(1276848256),
                    StringResources.GetCachedString(1275774025), StringResources.GetCachedString(1276848256)
                }, True, True, Nothing)
        End If

        ' Ends the normal path so execution does not fall into the error handler.
        Exit Sub

L0:
        ' Marks the query as failed before showing the error, so BefConsulta skips both the status
        ' style and the print output.
        Dim ex As Exception = Err.GetException()
        mbErroConsulta = True
        ExibeErros(ex, String.Empty)

    End Sub

#Region " Diversas rotinas"

    ''' <summary>
    ''' Opens or activates RecordEditorForm9 and, only when that succeeds, passes it the code-from
    ''' value as text.
    ''' </summary>
    Public Sub OpenCodeFromLink(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles GetCodeFromLink.LinkClicked

        Dim wRet As System.Windows.Forms.DialogResult = System.Windows.Forms.DialogResult.None
        Dim wOk As Boolean = FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm9, False, False, True, True,
            StringResources.GetCachedString(1276646742), DialogMode.None, wRet)

        If wOk Then
            My.Forms.RecordEditorForm9.CodeTextBox.Text = GetCodeFromInput.Text
        End If

    End Sub

    ''' <summary>
    ''' Same as OpenCodeFromLink, but with RecordEditorForm5 and the code-to value.
    ''' </summary>
    Public Sub OpenCodeToLink(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles GetCodeToLink.LinkClicked

        Dim wRet As System.Windows.Forms.DialogResult = System.Windows.Forms.DialogResult.None
        Dim wOk As Boolean = FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True,
            StringResources.GetCachedString(1276646232), DialogMode.None, wRet)

        If wOk Then
            My.Forms.RecordEditorForm5.CodeTextBox.Text = GetCodeToInput.Text
        End If

    End Sub

    Private Sub GetCodeToInput_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetCodeToInput.TextChanged

        ' Runs a database read on every text change. Val turns blank or non-numeric text into 0,
        ' so the lookup then uses code 0.
        GetNameToInput.Text = AppSession.GetDatabase().TBLerCampoTabela(
            StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940),
            StringResources.GetCachedString(1276644309) & Val(GetCodeToInput.Text), False)
    End Sub

    Private Sub GetCodeFromInput_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetCodeFromInput.TextChanged

        ' Uses different table and field keys from the code-to lookup, though the condition prefix
        ' is the same.
        GetNameFromInput.Text = AppSession.GetDatabase().TBLerCampoTabela(
            StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276758725),
            StringResources.GetCachedString(1276644309) & Val(GetCodeFromInput.Text), False)

    End Sub

    ''' <summary>
    ''' Builds and runs the kind 1 query. The filters follow BefGrupo's pattern with different keys
    ''' but leave dates out of the base criteria. The SQL is assembled from a first part using the
    ''' undated criteria and three further parts using criteria with the dates appended, each after
    ''' a different Replace. The field list is added last.
    ''' </summary>
    Private Sub BefConsultaMovimentacao()

        On Error GoTo L0

        Dim wSql As String
        Dim wCriterio As String =
            If(NameFilterInput.Text <> String.Empty,
                StringResources.GetCachedString(1275774036) & AppSession.GetDatabase().CarLike & Replace(NameFilterInput.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316),
                String.Empty) &
            If(GetDescriptionInput.Text <> String.Empty,
                StringResources.GetCachedString(1275774393) & AppSession.GetDatabase().CarLike & Replace(GetDescriptionInput.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316),
                String.Empty) &
            If(ExtraDescriptionInput.Text <> String.Empty,
                StringResources.GetCachedString(1275774366) & AppSession.GetDatabase().CarLike & Replace(ExtraDescriptionInput.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316),
                String.Empty) &
            If(Val(GetYearInput.Text) <> 0, StringResources.GetCachedString(1275774460) & Val(GetYearInput.Text), String.Empty) &
            If(Val(GetCodeToInput.Text) <> 0, StringResources.GetCachedString(1275774421) & Val(GetCodeToInput.Text), String.Empty) &
            If(Val(GetCodeFromInput.Text) <> 0, StringResources.GetCachedString(1275774261) & Val(GetCodeFromInput.Text), String.Empty) &
            If(GetStatusCombo.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1275774230) & Val(GetStatusCombo.Text), String.Empty)

        Dim wCampos As String
        ' Holds the start date followed by the from/to period pair twice, then a closing string.
        ' The order of the two pickers is not checked, so a from date after the to date is passed
        ' unchanged.
        Dim wDatas As String =
            StringResources.GetCachedString(1275774324) & AppSession.GetDatabase().CDataDB(CStr(GetDateStartPicker.Value), True) &
            StringResources.GetCachedString(1275774298) & AppSession.GetDatabase().CDataDB(CStr(PeriodFromPicker.Value), True) &
            StringResources.GetCachedString(1275773616) & AppSession.GetDatabase().CDataDB(CStr(PeriodToPicker.Value), True) &
            StringResources.GetCachedString(1275773586) & AppSession.GetDatabase().CDataDB(CStr(PeriodFromPicker.Value), True) &
            StringResources.GetCachedString(1275773673) & AppSession.GetDatabase().CDataDB(CStr(PeriodToPicker.Value), True) &
            StringResources.GetCachedString(1276644587)

        wCampos = FormStateHelpers.JoinCheckedItemNames(GetResultList, False, String.Empty)
        ' Prepends fixed fields and adds a separator only when rows are checked. With nothing
        ' checked, the field list is just the prefix.
        wCampos = StringResources.GetCachedString(1275773643) & If(wCampos = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & wCampos

        ' Order matters here: wSql takes the criteria before the dates are appended, and only
        ' afterwards is wCriterio rebuilt with wDatas for the later parts.
        wCriterio = AppSession.GetDatabase().MontaCriteriosSql(wCriterio, True)
        wSql = StringResources.GetCachedString(1275773485) & wCriterio
        wCriterio = AppSession.GetDatabase().MontaCriteriosSql(wCriterio & StringResources.GetCachedString(1276644595) & wDatas, True)

        wSql &= StringResources.GetCachedString(1276776033)
        ' Each of the three dated parts replaces the same cached token in the criteria with a
        ' different replacement string, so one criteria text serves all three parts.
        wSql = wSql & StringResources.GetCachedString(1275773909) & Replace(wCriterio, StringResources.GetCachedString(1277148083), StringResources.GetCachedString(1275728630))
        wSql &= StringResources.GetCachedString(1276776033)
        wSql = wSql & StringResources.GetCachedString(1275772964) & Replace(wCriterio, StringResources.GetCachedString(1277148083), StringResources.GetCachedString(1276758590))
        wSql &= StringResources.GetCachedString(1276776033)
        wSql = wSql & StringResources.GetCachedString(1275773241) & Replace(wCriterio, StringResources.GetCachedString(1277148083), StringResources.GetCachedString(1276756080))
        wSql = wSql & StringResources.GetCachedString(1276644595) & wCampos

        ' As in BefGrupo, the column format arrays for print and grid are identical and must be
        ' kept in step.
        If mbFlagGrupo Then
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275776531), wSql,
                New String() {
                    StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140),
                    StringResources.GetCachedString(1276829225), New String("@"c, 40) & StringResources.GetCachedString(1276641638),
                    StringResources.GetCachedString(1276173388),
                    StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276679695),
                    StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276679695),
                    StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True),
                    StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True)
                },
                String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

        Else

            mclsSQLConsultaGrupo.Fill(StringResources.GetCachedString(1275776531), wSql,
                New String() {
                    StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140),
                    StringResources.GetCachedString(1276829225), New String("@"c, 40) & StringResources.GetCachedString(1276641638),
                    StringResources.GetCachedString(1276173388),
                    StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276679695),
                    StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276679695),
                    StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True),
                    StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True)
                }, True, True, Nothing)
        End If

        Exit Sub

L0:
        ' Same handling as BefGrupo: set the error flag, then show the exception.
        Dim ex As Exception = Err.GetException()
        mbErroConsulta = True
        ExibeErros(ex, String.Empty)

    End Sub

#End Region

    ''' <summary>
    ''' On a header double-click (pRow below 0) the record editor opens without a code. For kinds 0
    ''' and 1 it also receives column 0 of the grid's current Row, not of pRow. Errors are ignored
    ''' throughout.
    ''' </summary>
    Private Sub GetResultGrid_DblClick(ByVal pRow As Integer, ByVal pCol As Integer) Handles GetResultGrid.DblClick

        On Error Resume Next

        Dim wRet As System.Windows.Forms.DialogResult

        If pRow < 0 Then

            wRet = System.Windows.Forms.DialogResult.None
            FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm3, False, False, True, True,
                StringResources.GetCachedString(1276646052), DialogMode.None, wRet)

        Else

            Select Case Val(KindCombo.Text)

                Case 0, 1

                    wRet = System.Windows.Forms.DialogResult.None
                    Dim wOk As Boolean = FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm3, False, False, True, True,
                        StringResources.GetCachedString(1276646052), DialogMode.None, wRet)

                    If wOk Then
                        ' The code is copied only when ShowOrActivateForm reports success.
                        My.Forms.RecordEditorForm3.CodeTextBox.Text = GetResultGrid.TextMatrix(GetResultGrid.Row, 0)
                    End If

                Case Else

                    wRet = System.Windows.Forms.DialogResult.None
                    FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm3, False, False, True, True,
                        StringResources.GetCachedString(1276646052), DialogMode.None, wRet)

            End Select

        End If

        ' Restores normal error handling before the handler returns.
        On Error GoTo 0

    End Sub

End Class
