' Drives a query screen that filters records through combo boxes, lookup boxes and radio buttons,
' then shows the result in a grid or sends it to a print preview. Form_Load calls Initialize,
' which fills the combos, configures the lookup boxes and creates the grid binder. Changing
' ModeCombo runs IniciaInterface, which rebuilds the result column list and shows or hides the
' supplier fields. Both the query button and the preview button go through ExecutaConsulta, which
' asks for a print mode when printing, calls MontaConsulta to build the command, and finishes
' print output only when that build succeeded.
Imports NORRARA.Visual

Public NotInheritable Class ReportQueryForm
    ''' <summary>
    ''' Print mode returned by ReportHelper.SelectPrintMode in ExecutaConsulta. A value of -1 means
    ''' the choice was cancelled. Otherwise the same value is later handed to FinishPrintOutput.
    ''' </summary>
    Private modoImpressao As ModosImpressao
    ''' <summary>
    ''' True when the current run goes to the print preview instead of the grid. ExecutaConsulta
    ''' sets it before calling MontaConsulta, which reads it to pick the command fragment and the
    ''' output target.
    ''' </summary>
    Private emitirRelatorio As Boolean
    ''' <summary>
    ''' Set by MontaConsulta when its query could not be built or run.
    ''' </summary>
    Private falhaConsulta As Boolean
    ''' <summary>
    ''' Grid binder over PreviewGrid. It is created only in Initialize, so the grid path in
    ''' MontaConsulta depends on Initialize having run first.
    ''' </summary>
    Private gradeConsulta As GridBinder
    ''' <summary>
    ''' Public query status. ExecutaConsulta compares it with Insatisfatoria after a grid run to
    ''' decide whether to restyle the form.
    ''' </summary>
    Public vConsultaOk As SituacaoConsultas
    ''' <summary>
    ''' Guards Initialize so the combos, lookup configuration and grid binder are set up once,
    ''' unless a caller forces a rebuild.
    ''' </summary>
    Private inicializado As Boolean

    ''' <summary>
    ''' Sets the icon, refreshes the main window's entry for this form, then runs initialization
    ''' without forcing it.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
Handles MyBase.Load
        'Aponta o ícone de identidade do formulário
        Me.Icon = ResourceLoader.LoadIcon("formularios.ico", 0)

        AppHost.AppSession.MainWindow.RefreshAndSelectWindow(Me.Text, Me.Name, False)

        'Inicializa o formulário
        Call Initialize(False)
    End Sub

    ''' <summary>
    ''' Refreshes the main window's entry again on close, then disposes the form, so this instance
    ''' cannot be shown again afterwards.
    ''' </summary>
    Private Sub Form1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        AppHost.AppSession.MainWindow.RefreshAndSelectWindow(Me.Text, Me.Name, False)

        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Runs on every ModeCombo selection change, including the one raised while Initialize fills
    ''' that combo. It clears the column list, marks the query status as unsatisfactory, hides the
    ''' eight supplier-filter controls and rebuilds the list for the selected mode.
    ''' </summary>
    Private Sub IniciaInterface(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles ModeCombo.SelectedIndexChanged
        ' Clearing first keeps columns from piling up when the mode is changed repeatedly.
        Me.ResultList.Items.Clear()

        'Determina a situação do processo de consulta
        FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.Insatisfatoria)

        Me.ClearProductLink.Visible = False
        Me.PhoneBox.Visible = False
        Me.QuickSearchButton.Visible = False
        Me.SelectedCodeBox.Visible = False
        Me.ClearDescriptionLink.Visible = False
        Me.DocumentBox.Visible = False
        Me.SelectedUnitSearchButton.Visible = False
        Me.SelectedUnitBox.Visible = False

        'Condições para emissão do relatório de títulos
        Select Case Val(Me.ModeCombo.Text)
            Case 0, 1 'Títulos a pagar

                ' These four entries feed the ordering part of the query, because MontaConsulta
                ' joins the names of the checked items. CheckAll right after the Select marks
                ' every one of them.
                Me.ResultList.Items.Add("Data de Vencimento", "Data de Vencimento", String.Empty)
                Me.ResultList.Items.Add("Código do Título", "Código do Título", String.Empty)
                Me.ResultList.Items.Add("Valor Total", "Valor Total", String.Empty)
                Me.ResultList.Items.Add("Associado", "AssociadoID", String.Empty)
                ' Index 1 is the supplier search. It is the only mode that shows the document and
                ' phone filters, and MontaConsulta reads those boxes only when called with
                ' porFornecedor True.
                If Me.ModeCombo.SelectedIndex = 1 Then  'Pesquisa por fornecedores?
                    Me.ClearProductLink.Visible = True
                    Me.PhoneBox.Visible = True
                    Me.QuickSearchButton.Visible = True
                    Me.SelectedCodeBox.Visible = True
                    Me.ClearDescriptionLink.Visible = True
                    Me.DocumentBox.Visible = True
                    Me.SelectedUnitSearchButton.Visible = True
                    Me.SelectedUnitBox.Visible = True
                End If

        End Select

        'Marca todos os itens
        Me.ResultList.CheckAll(True)
    End Sub

    Private Sub AtualizaConsulta(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QueryButton.Click
        'Exibe a consulta na grade
        ExecutaConsulta(False)
    End Sub

    Private Sub VisualizaRelatorio(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviewButton.Click
        'Emite o relatório da consulta
        ExecutaConsulta(True)
    End Sub

    ''' <summary>
    ''' Shared path for the grid and the preview. The form stays disabled while the query runs, so
    ''' no second query can start. Every exit re-enables it, including a cancelled print dialog and
    ''' a failed build.
    ''' </summary>
    Private Sub ExecutaConsulta(ByVal imprimir As Boolean)
        'Armazena a informação
        emitirRelatorio = imprimir
        ' Reset on each run. MontaConsulta sets it only in its error handler, and print output is
        ' finished only while it stays False.
        falhaConsulta = False

        'Desabilita o formulário, evitando que o usuário inicie novos processos de consulta
        Me.Enabled = False

        ' The two cases differ only in the flag passed to MontaConsulta. With no selection (index
        ' -1) neither runs, and the form is simply re-enabled below.
        Select Case Me.ModeCombo.SelectedIndex
            Case 0 'Todos os títulos
                If imprimir Then
                    Me.modoImpressao = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, False, False)
                    ' -1 means the print-mode choice was cancelled, so nothing is built and the
                    ' form is unlocked before leaving.
                    If Me.modoImpressao = -1 Then
                        'Habilita o formulário para execução de outros processos de consulta
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                Call MontaConsulta(False)
            Case 1 'Pesquisa por fornecedores
                If imprimir Then
                    Me.modoImpressao = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, False, False)
                    If Me.modoImpressao = -1 Then
                        'Habilita o formulário para execução de outros processos de consulta
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                Call MontaConsulta(True)
        End Select

        'Habilita o formulário para execução de outros processos de consulta
        Me.Enabled = True
        ' Only after a grid run, and only while the public status still reads Insatisfatoria, is
        ' the form restyled as satisfactory. Preview runs leave the style unchanged.
        If Not imprimir And Me.vConsultaOk = SituacaoConsultas.Insatisfatoria Then
            FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.Satisfatoria)
        End If

        ' Skipped when MontaConsulta failed, because no preview source was configured in that run.
        If imprimir AndAlso Not falhaConsulta Then
            ReportHelper.FinishPrintOutput(Me.modoImpressao, True, False, False, String.Empty, False)
        End If

        ' Raises the form above the preview or any dialogs before focus returns to its first
        ' available control.
        Me.BringToFront()

        'Coloca o foco no primeiro controle disponível
        NORRARA.Visual.Forms.Foco(Me, True, True)
    End Sub

    ''' <summary>
    ''' Fills every combo, configures the four lookup boxes and creates the grid binder. It runs
    ''' once per form instance unless forcar is True. With forcar, the combos are cleared and
    ''' refilled and a new GridBinder replaces the old one.
    ''' </summary>
    Public Sub Initialize(Optional ByVal forcar As Boolean = False)
        If forcar OrElse Not inicializado Then
            'Preenche os itens dos combos
            Me.ColumnCombo.Items.Clear()
            Me.ColumnCombo.Items.Add("Todos")
            Me.ColumnCombo.Items.Add("Estaduais")
            Me.ColumnCombo.Items.Add("Internacionais")
            Me.ColumnCombo.SelectedIndex = 0

            Me.ReportTypeCombo.Items.Clear()
            Me.ReportTypeCombo.Items.Add("Todos os associados")
            Me.ReportTypeCombo.SelectedIndex = 0

            Me.ReportOrderCombo.Items.Clear()
            Me.ReportOrderCombo.Items.Add("Todos")
            Me.ReportOrderCombo.Items.Add("AC")
            Me.ReportOrderCombo.Items.Add("AL")
            Me.ReportOrderCombo.Items.Add("AM")
            Me.ReportOrderCombo.Items.Add("AP")
            Me.ReportOrderCombo.Items.Add("BA")
            Me.ReportOrderCombo.Items.Add("CE")
            Me.ReportOrderCombo.Items.Add("DF")
            Me.ReportOrderCombo.Items.Add("ES")
            Me.ReportOrderCombo.Items.Add("EX")
            Me.ReportOrderCombo.SelectedIndex = 0

            Me.SituationCombo.Items.Clear()
            Me.SituationCombo.Items.Add("Todas (A-Z)")
            Me.SituationCombo.Items.Add("A - Z")
            Me.SituationCombo.Items.Add("Z - A")
            Me.SituationCombo.Items.Add("Mais recentes")
            Me.SituationCombo.SelectedIndex = 0

            Me.ModeCombo.Items.Clear()
            Me.ModeCombo.Items.Add("Todos os títulos")
            Me.ModeCombo.Items.Add("Pesquisar por fornecedores")
            ' After the clear leaves no selection, setting index 0 raises ModeCombo's selection
            ' change, so IniciaInterface builds the column list as part of initialization.
            Me.ModeCombo.SelectedIndex = 0

            'Configuração e parametrizações dos componentes
            Me.CodeFromBox.Configura(TiposDados.Associado_CodigoOuNome, Me.ProductSearchButton, Me.ClearUnitLink, 0, False)
            Me.CodeToBox.Configura(TiposDados.Natureza_CodigoOuNome, Me.ProductDescriptionSearchButton, Me.ClearPhoneLink, 0, False)
            Me.DocumentBox.Configura(TiposDados.Numerico_Inteiro, Me.SelectedUnitSearchButton, Me.ClearDescriptionLink, 0, False)
            Me.PhoneBox.Configura(TiposDados.Natureza_CodigoOuNome, Me.QuickSearchButton, Me.ClearProductLink, 0, False)
            Me.gradeConsulta = New GridBinder
            Me.gradeConsulta.Initialize(Me.PreviewGrid, False)
            FormStateHelpers.HookFormClosingSave(Me)

            'Determina que este processo de inicialização não pode ser chamado mais de uma vez
            inicializado = True
        End If
    End Sub

    ''' <summary>
    ''' Doubles each single quote so typed text can sit inside a quoted SQL literal; for example,
    ''' O'Neil becomes O''Neil. Every typed value this form places inside quotes passes through
    ''' here, while DocumentBox values go through Val instead.
    ''' </summary>
    Private Shared Function EscapaTextoSql(ByVal valor As String) As String
        Return Replace(valor, "'", "''")
    End Function

    ''' <summary>
    ''' Builds the filter text piece by piece and passes it to the database helper to form the final
    ''' criteria. It then prefixes the command, appends the ordering from the checked columns, and
    ''' sends the result to the print preview or to the grid. Any error jumps to the handler at the
    ''' end, which shows the error rather than letting it reach ExecutaConsulta.
    ''' </summary>
    Private Sub MontaConsulta(ByVal porFornecedor As Boolean)
        On Error GoTo PROTECAO_Consultas

        Dim complemento As String = String.Empty
        Dim criterio As String = StringResources.GetCachedString(1276299972) & Val(Me.ReportTypeCombo.Text)
        If Me.ColumnCombo.SelectedIndex > 0 Then
            criterio = criterio & StringResources.GetCachedString(1276299998) & Val(Me.ColumnCombo.Text)
        End If
        If Val(Me.SituationCombo.Text) > 0 Then
            criterio = criterio & StringResources.GetCachedString(1276299820) & Val(Me.SituationCombo.Text)
        End If

        ' Supplier-only filters. The document number and the phone box add clauses only in this
        ' mode, matching the controls IniciaInterface shows for index 1.
        If porFornecedor Then
            ' A document value of 0, or text that does not start with digits, gives Val 0 and
            ' skips all three document-based clauses.
            If Val(Me.DocumentBox.Text) > 0 Then
                ' Two separate flag reads for the same numeric key each choose between a pair of
                ' clauses. A flag equal to 1 picks the first string of the pair, and any other
                ' value picks the second.
                If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276682126), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(Me.DocumentBox.Text), False)) = 1 Then
                    complemento = StringResources.GetCachedString(1276299836)
                Else
                    complemento = StringResources.GetCachedString(1276299793)
                End If
                criterio &= complemento
                If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276990778), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(Me.DocumentBox.Text), False)) = 1 Then
                    complemento = StringResources.GetCachedString(1276299882)
                Else
                    complemento = StringResources.GetCachedString(1276299840)
                End If
                criterio &= complemento
                ' Cleared first so that a LookupKind result outside 0 to 3 appends nothing, rather
                ' than repeating the previous clause.
                complemento = String.Empty
                Select Case FiscalItemRules.LookupKind(CInt(Val(Me.DocumentBox.Text)))
                    Case 0
                        complemento = StringResources.GetCachedString(1276299865)
                    Case 1
                        complemento = StringResources.GetCachedString(1276300217)
                    Case 2
                        complemento = StringResources.GetCachedString(1276300184)
                    Case 3
                        complemento = StringResources.GetCachedString(1276300283)
                End Select
                criterio &= complemento
            End If
            ' The phone text is first resolved through a table read and converted with ValExStr,
            ' so the clause carries the looked-up value rather than the typed text.
            If Me.PhoneBox.Text <> String.Empty Then
                complemento = StringResources.GetCachedString(1276300253) & NORRARA.Numeros.ValExStr(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277138841), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & EscapaTextoSql(Me.PhoneBox.Text), False), True) & StringResources.GetCachedString(1276644595)
                criterio &= complemento
            End If
        End If

        ' When ActiveOnlyRadio is checked, no status clause is added. Otherwise a common prefix is
        ' followed by one of two clauses, chosen by AllOptionsRadio.
        complemento = If(Me.ActiveOnlyRadio.Checked, String.Empty, StringResources.GetCachedString(1276685770) & If(Me.AllOptionsRadio.Checked, StringResources.GetCachedString(1276300050), StringResources.GetCachedString(1276300088)))
        criterio &= complemento

        Dim filtroCodigo, parcial As String
        Dim comando, ordem As String
        ' The two branches differ in how the code boxes are matched. The supplier branch adds a
        ' prefix-expanded match on CodeFromBox, while the other branch adds one clause per box.
        If porFornecedor Then
            filtroCodigo = String.Empty
            If Trim(Me.CodeFromBox.Text) <> String.Empty Then
                parcial = String.Empty
                ' Builds one clause per growing prefix of the trimmed code, each wrapped in
                ' CarLike on both sides. For "ABC" it emits clauses for "A", "AB" and "ABC", so
                ' the number of clauses equals the trimmed length.
                For Each caractere As Char In Trim(Me.CodeFromBox.Text).ToCharArray()
                    parcial &= caractere
                    filtroCodigo = filtroCodigo & StringResources.GetCachedString(1276300135) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276644595) & EscapaTextoSql(parcial) & StringResources.GetCachedString(1276644595) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276885380)
                Next
            End If
            criterio = criterio &
                If(Trim(Me.CodeFromBox.Text) <> String.Empty, StringResources.GetCachedString(1276300127) & EscapaTextoSql(Me.CodeFromBox.Text) & StringResources.GetCachedString(1276885380) & filtroCodigo & StringResources.GetCachedString(1276297210), String.Empty) &
                If(Trim(Me.CodeToBox.Text) <> String.Empty, StringResources.GetCachedString(1276299513) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276644595) & EscapaTextoSql(Me.CodeToBox.Text) & StringResources.GetCachedString(1276644595) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276299287), String.Empty) &
                If(Trim(Me.CodeFromBox.Text) = String.Empty, String.Empty, StringResources.GetCachedString(1276299293) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276299343) & EscapaTextoSql(Me.CodeFromBox.Text) & StringResources.GetCachedString(1276644595) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316)) &
                If(Trim(Me.ReportOrderCombo.Text) <> "Todos", StringResources.GetCachedString(1276299348) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276644595) & EscapaTextoSql(Trim(Me.ReportOrderCombo.Text)) & StringResources.GetCachedString(1276644595) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276299287), String.Empty)
        Else
            ' Without the prefix expansion, CodeFromBox, CodeToBox and the state each add one
            ' CarLike-wrapped clause when set. PhoneBox adds a plain quoted clause when it is not
            ' empty.
            criterio = criterio &
                If(Trim(Me.CodeFromBox.Text) <> String.Empty, StringResources.GetCachedString(1276299770) & AppSession.GetDatabase().CarLike & EscapaTextoSql(Me.CodeFromBox.Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) &
                If(Trim(Me.CodeToBox.Text) <> String.Empty, StringResources.GetCachedString(1276299531) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276644595) & EscapaTextoSql(Me.CodeToBox.Text) & StringResources.GetCachedString(1276644595) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) &
                If(Trim(Me.ReportOrderCombo.Text) <> "Todos", StringResources.GetCachedString(1276299348) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276644595) & EscapaTextoSql(Trim(Me.ReportOrderCombo.Text)) & StringResources.GetCachedString(1276644595) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276299287), String.Empty) &
                If(Me.PhoneBox.Text <> String.Empty, StringResources.GetCachedString(1276857679) & EscapaTextoSql(Me.PhoneBox.Text) & StringResources.GetCachedString(1276645316), String.Empty) &
                complemento
        End If
        ' The accumulated filter text is handed to the database layer, which returns the criteria
        ' string placed into the command.
        criterio = AppSession.GetDatabase().MontaCriteriosSql(criterio, True)
        ' The ordering comes from the checked items of ResultList, joined by FormStateHelpers, so
        ' unchecking columns in that list changes this part of the command.
        ordem = FormStateHelpers.JoinCheckedItemNames(Me.ResultList, True, String.Empty)

        ' Preview and grid commands differ only in the middle fragment chosen by emitirRelatorio.
        ' The criteria and the ordering are shared.
        comando = StringResources.GetCachedString(1276299585) & If(emitirRelatorio, StringResources.GetCachedString(1276303273), StringResources.GetCachedString(1276302863)) & StringResources.GetCachedString(1276303346) & criterio & StringResources.GetCachedString(1276644595) & ordem

        'Validações para personalizar o título da seção
        If FiscalItemRules.IsFeatureEnabled() Then
            ' The section title is assembled from the fiscal feature flags. A separator goes
            ' before a piece only when the text before it is non-empty.
            complemento = StringResources.GetCachedString(1276302424)
            complemento = complemento & If(complemento.Length = 0, String.Empty, StringResources.GetCachedString(1276647805)) & If(FiscalItemRules.IsSubModeEnabled(), StringResources.GetCachedString(1276302769), String.Empty)
            complemento = complemento & If(complemento.Length = 0, String.Empty, StringResources.GetCachedString(1276647805)) & If(FiscalItemRules.HasRoundingAdjustment(), StringResources.GetCachedString(1276302797), StringResources.GetCachedString(1276302824))
        Else
            complemento = StringResources.GetCachedString(1276302642)
        End If

        ' In preview mode, the command, title and column layout go to the shared print preview
        ' form, and the Sub returns without touching the grid. ExecutaConsulta finishes the print
        ' output afterwards.
        If emitirRelatorio Then
            ' This twelve-entry column array must stay in step with the one passed to
            ' gradeConsulta.Fill below, so preview and grid lay out the same columns. Several
            ' entries are a fixed-length run of '@' characters followed by the same suffix.
            AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276302604) & If(porFornecedor, StringResources.GetCachedString(1276302708), String.Empty), comando,
                New String() {StringResources.GetCachedString(1276858993),
                    StringResources.GetCachedString(1277050649),
                    New String("@"c, 10) & StringResources.GetCachedString(1276641638),
                    New String("@"c, 40) & StringResources.GetCachedString(1276641638),
                    New String("@"c, 10) & StringResources.GetCachedString(1276641638),
                    New String("@"c, 12) & StringResources.GetCachedString(1276641638),
                    StringResources.GetCachedString(1276680204),
                    New String("@"c, 10) & StringResources.GetCachedString(1276641638),
                    New String("@"c, 10) & StringResources.GetCachedString(1276641638),
                    New String("@"c, 10) & StringResources.GetCachedString(1276641638),
                    New String("@"c, 30) & StringResources.GetCachedString(1276641638),
                    New String("@"c, 20) & StringResources.GetCachedString(1276641638)},
                complemento, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            Exit Sub
        End If
        ' Grid path: fills PreviewGrid through the binder, using the same title, command and
        ' column array as the preview.
        Me.gradeConsulta.Fill(StringResources.GetCachedString(1276302604) & If(porFornecedor, StringResources.GetCachedString(1276302708), String.Empty), comando,
            New String() {StringResources.GetCachedString(1276858993),
                StringResources.GetCachedString(1277050649),
                New String("@"c, 10) & StringResources.GetCachedString(1276641638),
                New String("@"c, 40) & StringResources.GetCachedString(1276641638),
                New String("@"c, 10) & StringResources.GetCachedString(1276641638),
                New String("@"c, 12) & StringResources.GetCachedString(1276641638),
                StringResources.GetCachedString(1276680204),
                New String("@"c, 10) & StringResources.GetCachedString(1276641638),
                New String("@"c, 10) & StringResources.GetCachedString(1276641638),
                New String("@"c, 10) & StringResources.GetCachedString(1276641638),
                New String("@"c, 30) & StringResources.GetCachedString(1276641638),
                New String("@"c, 20) & StringResources.GetCachedString(1276641638)},
            True, True, Nothing)
        ' Leaves before the handler label so that a successful run does not set falhaConsulta.
        Exit Sub

        'Trecho de proteção do bloco de código
PROTECAO_Consultas:
        ' After showing the error the Sub ends normally, so ExecutaConsulta still re-enables the
        ' form; falhaConsulta keeps it from finishing a print output this run never configured.
        falhaConsulta = True
        ' Err.GetException recovers the exception behind the current error so the general error
        ' routine can display it.
        Dim vErro As Exception
        vErro = Err.GetException()
        NORRARA.Geral.ExibeErros(vErro, String.Empty)
    End Sub

    ''' <summary>
    ''' Double-clicking the grid opens a related form. On a negative row it only opens that form;
    ''' otherwise it also copies the first column of the grid's current row into a field on it.
    ''' </summary>
    Private Sub Grade_DblClick(ByVal linha As Integer, ByVal coluna As Integer) Handles PreviewGrid.DblClick
        ' Any failure while opening or filling the form is ignored, and error handling is reset at
        ' the end.
        On Error Resume Next

        If linha < 0 Then
            FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.vnd, False, False, True, True, StringResources.GetCachedString(1276647070), 0, System.Windows.Forms.DialogResult.None)
        Else
            ' As in IniciaInterface, Val of either mode text is 0, so the Case 0, 1, 2 branch is
            ' the one reached.
            Select Case Val(Me.ModeCombo.Text)
                Case 0, 1, 2
                    If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.vnd, False, False, True, True, StringResources.GetCachedString(1276647070), 0, System.Windows.Forms.DialogResult.None) Then
                        ' Reads the grid's current Row rather than the linha argument, and only
                        ' after ShowOrActivateForm reports success.
                        AppHost.AppSession.vnd.__naad561636c2efdf182e2c242.Text = Me.PreviewGrid.TextMatrix(Me.PreviewGrid.Row, 0)
                    End If

                Case Else
                    FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.vnd, False, False, True, True, StringResources.GetCachedString(1276647070), 0, System.Windows.Forms.DialogResult.None)

            End Select
        End If
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' When ShowOrActivateForm succeeds, opens the related form and passes it CodeFromBox's text.
    ''' Initialize ties this link label to CodeFromBox.
    ''' </summary>
    Public Sub OnPrintLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ClearUnitLink.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.vla, False, False, True, True, StringResources.GetCachedString(1276646001), 0, System.Windows.Forms.DialogResult.None) Then
            AppHost.AppSession.vla.CodeBox.Text = Me.CodeFromBox.Text
        End If
    End Sub

    ''' <summary>
    ''' Runs on every text change, so each keystroke reads the description for the typed code into
    ''' SummaryBox, with the code escaped and quoted.
    ''' </summary>
    Private Sub Me_AssociadoID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CodeFromBox.TextChanged
        Me.SummaryBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276692697), StringResources.GetCachedString(1276648071) & EscapaTextoSql(Me.CodeFromBox.Text) & StringResources.GetCachedString(1276645316), False)
    End Sub

    ''' <summary>
    ''' Opens a lookup dialog that writes the chosen code straight into CodeFromBox, which in turn
    ''' triggers the description refresh above.
    ''' </summary>
    Private Sub PesquisaCodigo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProductSearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646001), Me.CodeFromBox, String.Empty, String.Empty, 0, String.Empty)
    End Sub

    ''' <summary>
    ''' Opens the related form for CodeToBox and prefills it. One control gets the fixed key "1.2.6"
    ''' as its Tag and, as its text, what the session's loader returns for that key; another control
    ''' gets CodeToBox's text.
    ''' </summary>
    Public Sub OnProductLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ClearPhoneLink.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.vns, False, False, True, True, StringResources.GetCachedString(1276645918), 0, System.Windows.Forms.DialogResult.None) Then
            AppHost.AppSession.vns.__n06b2ecfc21cac64f895f82ab.Tag = "1.2.6"
            AppHost.AppSession.vns.__n06b2ecfc21cac64f895f82ab.Text = AppSession.Session.FieldValues.GetAddressLoader.sjt("1.2.6")
            AppHost.AppSession.vns.__n1843a8633d08797e96317014.Text = Me.CodeToBox.Text
        End If
    End Sub

    ''' <summary>
    ''' Same per-keystroke description lookup as for CodeFromBox, filling ProductDescriptionBox from
    ''' CodeToBox.
    ''' </summary>
    Private Sub Me_CodigoPlano_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CodeToBox.TextChanged
        Me.ProductDescriptionBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276938390), StringResources.GetCachedString(1276648071) & EscapaTextoSql(Me.CodeToBox.Text) & StringResources.GetCachedString(1276645316), False)
    End Sub

    ''' <summary>
    ''' This lookup returns its value through an ItemText holder instead of a bound box. CodeToBox
    ''' is updated only when the dialog call returns True.
    ''' </summary>
    Private Sub PesquisaDescricao_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProductDescriptionSearchButton.Click
        Dim CampoRetorno As New ItemText(String.Empty, String.Empty, String.Empty)

        CampoRetorno.Text = String.Empty
        If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645918), New ItemText() {CampoRetorno}, "AutoPlanoDeContas", String.Empty, 0, String.Empty) Then
            Me.CodeToBox.Text = CampoRetorno.Text
        End If

        CampoRetorno = Nothing
    End Sub

    ''' <summary>
    ''' The chosen value lands in PhoneBox, and its TextChanged handler then fills SelectedCodeBox.
    ''' </summary>
    Private Sub PesquisaFornecedor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles QuickSearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), Me.PhoneBox, String.Empty, String.Empty, 0, String.Empty)
    End Sub

    ''' <summary>
    ''' The chosen value lands in DocumentBox, and Administradora_TextChanged then fills
    ''' SelectedUnitBox.
    ''' </summary>
    Private Sub PesquisaAdministradora_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectedUnitSearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), Me.DocumentBox, String.Empty, String.Empty, 0, String.Empty)
    End Sub

    ''' <summary>
    ''' Opens the related form and copies this form's PhoneBox into that form's PhoneBox.
    ''' </summary>
    Public Sub OnDescriptionLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ClearProductLink.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), 0, System.Windows.Forms.DialogResult.None) Then
            AppHost.AppSession.ProductForm.PhoneBox.Text = Me.PhoneBox.Text
        End If
    End Sub

    ''' <summary>
    ''' Opens the record editor form and copies DocumentBox's text into its key box.
    ''' </summary>
    Public Sub OnDocumentLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ClearDescriptionLink.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), 0, System.Windows.Forms.DialogResult.None) Then
            AppHost.AppSession.RecordEditorForm5.RecordKeyBox.Text = Me.DocumentBox.Text
        End If
    End Sub

    ''' <summary>
    ''' Per-keystroke lookup of PhoneBox's text into SelectedCodeBox, with the text escaped and
    ''' quoted.
    ''' </summary>
    Private Sub Fornecedor_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PhoneBox.TextChanged
        Me.SelectedCodeBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & EscapaTextoSql(Me.PhoneBox.Text) & StringResources.GetCachedString(1276645316), False)
    End Sub

    ''' <summary>
    ''' Uses Val of the document text as a numeric key, the same key form MontaConsulta uses for its
    ''' document clauses, so text that does not start with digits is read with key 0.
    ''' </summary>
    Private Sub Administradora_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DocumentBox.TextChanged
        Me.SelectedUnitBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(Me.DocumentBox.Text), False)
    End Sub
End Class
