' A query form for three report types that share one date range and optional item, child and
' entity codes, showing results either in the in-form grid or through the print preview form.
' ReportTypeCombo's text picks the report: its change handler rebuilds ResultList and enables or
' disables the child controls, and Consultar sends control to the matching Consulta routine. Each
' Consulta routine builds a criteria string from the boxes, runs it through MontaCriteriosSql,
' adds an order built from the checked ResultList items, then calls ConfigureSource or Fill. The
' flag _exibiuReport carries the view-or-grid choice from Consultar to those routines. Initialize
' must have run first, because it creates the grid binder that the routines use.
Imports NORRARA.Visual

Public Class DataQueryForm
    ''' <summary>
    ''' Print mode chosen in Consultar and handed back to FinishPrintOutput after the query; it is
    ''' only set when printing was requested.
    ''' </summary>
    Private _modosImpressao As ModosImpressao
    ''' <summary>
    ''' True when the current query goes to print preview, False when it fills PreviewGrid; set by
    ''' Consultar before any Consulta routine reads it.
    ''' </summary>
    Private _exibiuReport As Boolean
    Private _prcItensCopiar As GridBinder
    ''' <summary>
    ''' Consultar reads this to decide whether to switch the form's status style; nothing in this
    ''' class assigns it.
    ''' </summary>
    Public vConsultaOk As SituacaoConsultas

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub EntityLookupButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EntityLookupButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), EntityCodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' Val reads the leading number of the combo text, so the branch follows the item text, not
    ''' SelectedIndex; text with no leading number selects case 0.
    ''' </summary>
    Private Sub ReportTypeCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReportTypeCombo.SelectedIndexChanged

        With ResultList
            .Items.Clear()
        End With

        ' Every control is re-enabled first so that leaving type 1 or 2 undoes their disabling;
        ' each case then turns off only what it must.
        PeriodLabel.Enabled = True
        EndDatePicker.Enabled = True
        StartDatePicker.Enabled = True
        ChildLink.Enabled = True
        ChildCodeBox.Enabled = True
        ChildLookupButton.Enabled = True
        ChildNameBox.Enabled = True

        ' Any change of report type marks earlier results as stale.
        FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.scNaoExecutada)
        Select Case Val(ReportTypeCombo.Text)
            Case 0
                With ResultList
                    ' Only type 0 fills ResultList; for types 1 and 2 it stays empty, so their
                    ' order lists start with no checked names.
                    .Items.Add(StringResources.GetCachedString(1275805905), StringResources.GetCachedString(1275798181), String.Empty)
                    .Items.Add(StringResources.GetCachedString(1276923146), StringResources.GetCachedString(1276823479), String.Empty)
                    .Items.Add(StringResources.GetCachedString(1276923235), StringResources.GetCachedString(1276825204), String.Empty)
                    .Items.Add(StringResources.GetCachedString(1276923219), StringResources.GetCachedString(1276923261), String.Empty)
                End With

            Case 1
                ChildLink.Enabled = False
                ChildCodeBox.Enabled = False
                ' Clearing the code also raises ChildCodeBox_TextChanged, which refreshes
                ' ChildNameBox, and it keeps a hidden child filter from reaching the query, since
                ' the Consulta routines read the box whatever its enabled state.
                ChildCodeBox.Text = String.Empty
                ChildLookupButton.Enabled = False
                ChildNameBox.Enabled = False
            Case 2
                ChildLink.Enabled = False
                ChildCodeBox.Enabled = False
                ChildCodeBox.Text = String.Empty
                ChildLookupButton.Enabled = False
                ChildNameBox.Enabled = False

        End Select
        ' All listed columns start checked, so by default every one of them goes into the order
        ' clause.
        ResultList.CheckAll(True)
    End Sub

    Private Sub SearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchButton.Click
        Consultar(False)
    End Sub

    Private Sub ViewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ViewButton.Click
        Consultar(True)
    End Sub

    ''' <summary>
    ''' Disables the form while the query runs. Errors inside the Consulta routines are handled
    ''' there, so control still comes back to re-enable it.
    ''' </summary>
    Private Sub Consultar(ByVal poeSituImpre As Boolean)
        ' Must be set before the dispatch below, because the Consulta routines branch on it.
        _exibiuReport = poeSituImpre
        Me.Enabled = False

        Select Case Val(ReportTypeCombo.Text)
            Case 0
                If poeSituImpre Then
                    _modosImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    ' Cancelling the print-mode choice re-enables the form and leaves before any
                    ' query is built.
                    If _modosImpressao = ModosImpressao.mipNada Then Me.Enabled = True : Exit Sub
                End If
                ConsultaAtividadePeriodo()
            Case 1
                If poeSituImpre Then
                    _modosImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If _modosImpressao = ModosImpressao.mipNada Then Me.Enabled = True : Exit Sub
                End If
                ConsultaOrdemFabricacaoSolicitacao()
            Case 2
                If poeSituImpre Then
                    _modosImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If _modosImpressao = ModosImpressao.mipNada Then Me.Enabled = True : Exit Sub
                End If
                ConsultaRequisicaoMaterial()
        End Select

        Me.Enabled = True

        ' The status style changes only for a grid query and only while vConsultaOk still holds
        ' scNaoExecutada.
        If poeSituImpre = False And vConsultaOk = SituacaoConsultas.scNaoExecutada Then
            FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.scExecutada)
        End If

        If poeSituImpre = True Then
            ' Completes the print output in the mode picked at the start; it runs only on the
            ' preview path.
            ReportHelper.FinishPrintOutput(_modosImpressao, True, False, False, String.Empty, False)
        End If

        Me.BringToFront()
        NORRARA.Visual.Forms.Foco(Me, True, True)
    End Sub

    Private Sub ChildLookupButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChildLookupButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645522), ChildCodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub ItemLookupButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemLookupButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645522), ItemCodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub DataQueryForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The icon name comes from a cached string; the 0 is passed unchanged to the loader.
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)

        ' The same call with the same arguments runs again in FormClosed.
        AppHost.AppSession.MainWindow.GerenciaJanelas(Me.Text, Me.Name, False)

        Me.Initialize(False)
    End Sub

    Private Sub DataQueryForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Dispose follows, so this instance is not usable after closing and a new one must be
        ' built to show the form again.
        AppHost.AppSession.MainWindow.GerenciaJanelas(Me.Text, Me.Name, False)
        Me.Dispose()
    End Sub

    Private vJaInicializou As Boolean
    ''' <summary>
    ''' Runs once per instance unless poForceNovamente is True; Load calls it with False, so a call
    ''' made earlier from outside leaves later loads with nothing to do.
    ''' </summary>
    Public Sub Initialize(Optional ByVal poForceNovamente As Boolean = False)
        If poForceNovamente = False AndAlso vJaInicializou Then
            Exit Sub
        End If

        ' The start date is text made from two cached strings plus the current month and year,
        ' then parsed by CDate, so the result depends on the current culture's date format.
        StartDatePicker.Value = CDate(StringResources.GetCachedString(1276828391) & Month(Today) & StringResources.GetCachedString(1276685616) & Year(Today))
        EndDatePicker.Value = Today
        With ReportTypeCombo
            .Items.Clear()
            .Items.Add(StringResources.GetCachedString(1276825726))
            .Items.Add(StringResources.GetCachedString(1275805751))
            .Items.Add(StringResources.GetCachedString(1275805721))
            ' Setting the index raises SelectedIndexChanged, which fills ResultList and the
            ' control states for the first item.
            .SelectedIndex = 0
        End With

        ' Binds each code box to its lookup button and link label; the entity box uses tpNumerico
        ' where the other two use tpNumericoSemSeparacao.
        ItemCodeBox.Configura(TiposDados.tpNumericoSemSeparacao, ItemLookupButton, ItemLink, 0, False)
        ChildCodeBox.Configura(TiposDados.tpNumericoSemSeparacao, ChildLookupButton, ChildLink, 0, False)
        EntityCodeBox.Configura(TiposDados.tpNumerico, EntityLookupButton, EntityLink, 0, False)

        ' The binder is created only here; the grid path of every Consulta routine needs it.
        _prcItensCopiar = New GridBinder
        _prcItensCopiar.Initialize(PreviewGrid, False)

        FormStateHelpers.HookFormClosingSave(Me)

        ' Set last, so a call that fails earlier will run again in full next time.
        vJaInicializou = True
    End Sub

    ''' <summary>
    ''' Builds the period-activity query; any runtime error jumps to TrataErro and is shown instead
    ''' of being raised to Consultar.
    ''' </summary>
    Private Sub ConsultaAtividadePeriodo()
        On Error GoTo TrataErro
        Dim vCriterioSQL As String
        Dim vOrder As String
        Dim vSqlOrdemFabricacao As String

        ' Each optional filter is added only when set: for example, ItemCodeBox "12x" gives Val 12
        ' and adds the item filter, while "" or "0" gives 0 and leaves it out. Apostrophes in the
        ' entity code are doubled so the text stays inside its quoted literal. Both date bounds
        ' are always added.
        vCriterioSQL = _
            If(Val(ItemCodeBox.Text) <> 0, _
                StringResources.GetCachedString(1275761107) & Val(ItemCodeBox.Text), _
                String.Empty) & _
            If(Val(ChildCodeBox.Text) <> 0, _
                StringResources.GetCachedString(1275805771) & Val(ChildCodeBox.Text), _
                String.Empty) & _
            If(Trim(EntityCodeBox.Text) <> String.Empty, _
                StringResources.GetCachedString(1275806115) & EntityCodeBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), _
                String.Empty) & _
            StringResources.GetCachedString(1275806089) & AppSession.GetDatabase().CDataDB(CStr(Me.StartDatePicker.Value), True) & _
            StringResources.GetCachedString(1275806198) & AppSession.GetDatabase().CDataDB(CStr(Me.EndDatePicker.Value), True)

        ' The filter parts are joined first and then passed to MontaCriteriosSql as one string.
        vCriterioSQL = AppSession.GetDatabase().MontaCriteriosSql(vCriterioSQL, True)

        ' This routine passes True here, where the other two pass False, and it uses the joined
        ' names directly with no fixed prefix.
        vOrder = FormStateHelpers.JoinCheckedItemNames(ResultList, True, String.Empty)

        vSqlOrdemFabricacao = StringResources.GetCachedString(1275806175) & vCriterioSQL & StringResources.GetCachedString(1276644595) & vOrder

        ' One title per output column; the same array goes to both the report and the grid, so
        ' they show matching headers. Some titles start with runs of '@' of differing lengths.
        Dim vTitulos As String() = { _
            StringResources.GetCachedString(1276858993), _
            StringResources.GetCachedString(1276829242), _
            New String("@"c, 50) & StringResources.GetCachedString(1276641638), _
            StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedUnitText(False, True), _
            New String("@"c, 40) & StringResources.GetCachedString(1276641638), _
            New String("@"c, 40) & StringResources.GetCachedString(1276641638) _
        }

        If _exibiuReport Then
            AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275809374), vSqlOrdemFabricacao, vTitulos, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            _prcItensCopiar.Fill(StringResources.GetCachedString(1275809374), vSqlOrdemFabricacao, vTitulos, True, True, Nothing)
        End If

        ' Needed so the success path does not fall into the error handler.
        Exit Sub
TrataErro:
        NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)
    End Sub

    Public Sub OnEntityLinkClicked(ByVal poSender As System.Object, ByVal poArgumentos As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles EntityLink.LinkClicked
        ' The code is copied only when ShowOrActivateForm returns True; the entity code goes into
        ' ProductForm's PhoneBox.
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
            AppHost.AppSession.ProductForm.PhoneBox.Text = EntityCodeBox.Text
        End If
    End Sub

    Public Sub OnChildLinkClicked(ByVal poSender As System.Object, ByVal poArgumentos As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ChildLink.LinkClicked
        ' The child and item links both open CustomerForm2 and differ only in which code box they
        ' copy.
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.CustomerForm2, False, False, True, True, StringResources.GetCachedString(1276645522), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
            AppHost.AppSession.CustomerForm2.CodeTextBox.Text = ChildCodeBox.Text
        End If
    End Sub

    Public Sub OnItemLinkClicked(ByVal poSender As System.Object, ByVal poArgumentos As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ItemLink.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.CustomerForm2, False, False, True, True, StringResources.GetCachedString(1276645522), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
            AppHost.AppSession.CustomerForm2.CodeTextBox.Text = ItemCodeBox.Text
        End If
    End Sub

    Private Sub ItemCodeBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ItemCodeBox.TextChanged
        ' Runs on every text change, so each keystroke does one database read. A non-numeric code
        ' gives Val 0, and the lookup is still made with 0.
        ItemNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & Val(ItemCodeBox.Text), False)
    End Sub

    Private Sub ChildCodeBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChildCodeBox.TextChanged
        ChildNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & Val(ChildCodeBox.Text), False)
    End Sub

    ''' <summary>
    ''' Builds its query from three parts that each embed the same criteria, joined by one shared
    ''' cached string, with the order appended at the end. It has no item filter, and its date
    ''' bounds use other cached strings than the period-activity query.
    ''' </summary>
    Private Sub ConsultaOrdemFabricacaoSolicitacao()
        On Error GoTo TrataErro

        Dim vCriterioSQL As String
        Dim vOrder As String
        Dim vSqlOrdemFabricacao As String

        vCriterioSQL = _
            If(Val(ChildCodeBox.Text) <> 0, _
                StringResources.GetCachedString(1275805771) & Val(ChildCodeBox.Text), _
                String.Empty) & _
            If(Trim(EntityCodeBox.Text) <> String.Empty, _
                StringResources.GetCachedString(1275806115) & EntityCodeBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), _
                String.Empty) & _
            StringResources.GetCachedString(1275809690) & AppSession.GetDatabase().CDataDB(CStr(Me.StartDatePicker.Value), True) & _
            StringResources.GetCachedString(1275809783) & AppSession.GetDatabase().CDataDB(CStr(Me.EndDatePicker.Value), True)


        vCriterioSQL = AppSession.GetDatabase().MontaCriteriosSql(vCriterioSQL, True)

        vOrder = FormStateHelpers.JoinCheckedItemNames(ResultList, False, String.Empty)
        ' A fixed leading order always applies; the separator is added only when checked names
        ' exist. Empty vOrder gives just the fixed part; "A,B" gives fixed part + separator +
        ' "A,B".
        vOrder = StringResources.GetCachedString(1275809744) & If(vOrder <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & vOrder

        ' The criteria are repeated in each part, so all three parts are filtered the same way.
        vSqlOrdemFabricacao = StringResources.GetCachedString(1275809584) & vCriterioSQL & StringResources.GetCachedString(1275808768)
        vSqlOrdemFabricacao &= StringResources.GetCachedString(1276776033)
        vSqlOrdemFabricacao = vSqlOrdemFabricacao & StringResources.GetCachedString(1275809160) & vCriterioSQL
        vSqlOrdemFabricacao &= StringResources.GetCachedString(1276776033)
        vSqlOrdemFabricacao = vSqlOrdemFabricacao & StringResources.GetCachedString(1275808429) & vCriterioSQL & StringResources.GetCachedString(1275808686)
        vSqlOrdemFabricacao &= vOrder

        'Lista a OrdemFabricacaosSolicitacao

        Dim vTitulos As String() = { _
            StringResources.GetCachedString(1276644140), _
            StringResources.GetCachedString(1276644140), _
            StringResources.GetCachedString(1276834912), _
            New String("@"c, 37) & StringResources.GetCachedString(1276641638), _
            StringResources.GetCachedString(1276844944), _
            StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True) _
        }
        If _exibiuReport Then
            AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275808659), vSqlOrdemFabricacao, vTitulos, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            _prcItensCopiar.Fill(StringResources.GetCachedString(1275808659), vSqlOrdemFabricacao, vTitulos, True, True, Nothing)
        End If

        Exit Sub
TrataErro:
        NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)
    End Sub

    ''' <summary>
    ''' Has the same structure as ConsultaOrdemFabricacaoSolicitacao, with its own cached parts,
    ''' fixed order and seven titles.
    ''' </summary>
    Private Sub ConsultaRequisicaoMaterial()
        On Error GoTo TrataErro

        Dim vCriterioSQL As String
        Dim vOrder As String
        Dim vSqlOrdemFabricacao As String

        vCriterioSQL = _
            If(Val(ChildCodeBox.Text) <> 0, _
                StringResources.GetCachedString(1275805771) & Val(ChildCodeBox.Text), _
                String.Empty) & _
            If(Trim(EntityCodeBox.Text) <> String.Empty, _
                StringResources.GetCachedString(1275806115) & EntityCodeBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), _
                String.Empty) & _
            StringResources.GetCachedString(1275809690) & AppSession.GetDatabase().CDataDB(CStr(Me.StartDatePicker.Value), True) & _
            StringResources.GetCachedString(1275809783) & AppSession.GetDatabase().CDataDB(CStr(Me.EndDatePicker.Value), True)

        vCriterioSQL = AppSession.GetDatabase().MontaCriteriosSql(vCriterioSQL, True)

        vOrder = FormStateHelpers.JoinCheckedItemNames(ResultList, False, String.Empty)
        ' The separator is again added only when ResultList has checked names, which never happens
        ' for this type because its change handler adds no items.
        vOrder = StringResources.GetCachedString(1275808732) & If(vOrder <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & vOrder

        vSqlOrdemFabricacao = StringResources.GetCachedString(1275808517) & vCriterioSQL & StringResources.GetCachedString(1275807855)
        vSqlOrdemFabricacao &= StringResources.GetCachedString(1276776033)
        vSqlOrdemFabricacao = vSqlOrdemFabricacao & StringResources.GetCachedString(1275808238) & vCriterioSQL & StringResources.GetCachedString(1275811554)
        vSqlOrdemFabricacao &= StringResources.GetCachedString(1276776033)
        vSqlOrdemFabricacao = vSqlOrdemFabricacao & StringResources.GetCachedString(1275811356) & vCriterioSQL & StringResources.GetCachedString(1275811681)
        vSqlOrdemFabricacao &= vOrder

        Dim vTitulos As String() = { _
            StringResources.GetCachedString(1276644140), _
            StringResources.GetCachedString(1276644140), _
            StringResources.GetCachedString(1276644140), _
            StringResources.GetCachedString(1276644140), _
            StringResources.GetCachedString(1276479501), _
            New String("@"c, 50) & StringResources.GetCachedString(1276641638), _
            StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True) _
        }
        If _exibiuReport Then
            AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275810988), vSqlOrdemFabricacao, vTitulos, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            _prcItensCopiar.Fill(StringResources.GetCachedString(1275810988), vSqlOrdemFabricacao, vTitulos, True, True, Nothing)
        End If

        Exit Sub
TrataErro:
        NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)
    End Sub

    Private Sub EntityCodeBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EntityCodeBox.TextChanged
        ' Unlike the item and child lookups, the entity code is used as quoted text with
        ' apostrophes doubled, not as a Val number.
        EntityNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & EntityCodeBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), False)
    End Sub

    ''' <summary>
    ''' On Error Resume Next drops any failure while opening the form or reading the grid, so a
    ''' double-click never raises an error.
    ''' </summary>
    Private Sub OnItemPesquisa(ByVal q As Int32, ByVal w As Int32) Handles PreviewGrid.DblClick
        On Error Resume Next

        ' A negative q opens the movement form without loading any code into it.
        If (q < 0) Then
            Dim vRetornoJanelas As AppHost.FormHost
            vRetornoJanelas = AppHost.AppSession
            FormStateHelpers.ShowOrActivateForm(vRetornoJanelas.MovementEditForm, False, False, True, True, StringResources.GetCachedString(1276645571), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
        Else
            Select Case Val(ReportTypeCombo.Text)
                Case 0
                    If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.MovementEditForm, False, False, True, True, StringResources.GetCachedString(1276645571), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
                        ' Only for type 0 is a code passed: column 0 of the grid's current row
                        ' goes into PrimaryCodeTextBox, and only when the form opened.
                        AppHost.AppSession.MovementEditForm.PrimaryCodeTextBox.Text = PreviewGrid.TextMatrix(PreviewGrid.Row, 0)
                    End If
                Case Else
                    FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.MovementEditForm, False, False, True, True, StringResources.GetCachedString(1276645571), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
            End Select
        End If

        ' Turns error trapping back off before the handler returns.
        On Error GoTo 0
    End Sub
End Class
