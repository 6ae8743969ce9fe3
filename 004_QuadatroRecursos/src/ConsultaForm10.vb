''' <summary>
''' Query form where the user picks a situation, a type, an order, a search code and checked list
''' items, then builds a SQL statement and either fills the results grid or sends it to a print
''' preview. Load registers the window and calls Initialize, which fills the three combos,
''' configures the search field and creates the grid binder. Consultar stores the chosen mode in
''' blGerenciar and then picks ConsultarOpcao0, 1 or 2 from the situation text. Each builder reads
''' that flag to choose between the preview form and the grid. Double-clicking a grid row opens a
''' registration or selection form and copies values from that row into it.
''' </summary>
Public NotInheritable Class ConsultaForm10
#Region " Declarações "
#Region " - Variáveis "
    ''' <summary>
    ''' Binds query results to GradeResultados. It is created in Initialize and used by every
    ''' builder in grid mode, so it is Nothing until Initialize has run.
    ''' </summary>
    Private objGrade As GridBinder
    ''' <summary>
    ''' Set at the end of Initialize so that later calls without pblForce do nothing.
    ''' </summary>
    Private blInicializado As Boolean
    ''' <summary>
    ''' Set by Consultar before any builder runs. True sends the statement to PrintPreviewForm and
    ''' False fills the grid.
    ''' </summary>
    Private blGerenciar As Boolean
#End Region
#Region " - Propriedades "
    ''' <summary>
    ''' Read in Consultar after a grid query; only when it equals status 1 is style 2 applied.
    ''' </summary>
    Public vConsultaOk As NORRARA.Visual.SituacaoConsultas
#End Region
#Region " Formato "
    ''' <summary>
    ''' Print mode returned by ReportHelper.SelectPrintMode in preview mode. A value of -1 makes
    ''' Consultar re-enable the form and return without querying; any other value is passed back to
    ''' FinishPrintOutput after the builder has run.
    ''' </summary>
    Private strMontaImpressao As NORRARA.Visual.ModosImpressao
#End Region
#End Region

    ''' <summary>
    ''' Sets the icon and registers the window with the main form. It then calls Initialize without
    ''' forcing, so the controls are filled on the first load.
    ''' </summary>
    Private Sub ConsultaForm10_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Carrega icone
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)

        ' Formulário no gerenciamento
        My.Forms.MainForm.RegisterWindow(Me.Text, Me.Name, False)

        ' Inicializacao
        Me.Initialize(False)
    End Sub

    Private Sub ConsultaForm10_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Makes the same RegisterWindow call, with the same arguments, as Load, and then disposes
        ' the form.
        My.Forms.MainForm.RegisterWindow(Me.Text, Me.Name, False)

        ' Libera as variáveis criadas
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' With pblForce True everything is rebuilt even after a prior run, including a new GridBinder
    ''' in objGrade; without it, only the first call does any work.
    ''' </summary>
    Public Overloads Sub Initialize(Optional ByVal pblForce As Boolean = False)
        ' Certifica-se de que este procedimento seja executado apenas uma vez
        If pblForce OrElse Me.blInicializado = False Then
            ' Carrega combo de situação
            Me.ComboSituacao.Items.Clear()
            ' Consultar and the double-click handler branch on Val of the selected text, not on
            ' the index, so the text of these entries decides which builder runs; text with no
            ' leading number gives Val 0.
            Me.ComboSituacao.Items.Add(StringResources.GetCachedString(1276825726))
            Me.ComboSituacao.Items.Add(StringResources.GetCachedString(1275626766))
            Me.ComboSituacao.Items.Add(StringResources.GetCachedString(1275626856))
            ' Moving to index 0 after Clear raises ComboSituacao_SelectedIndexChanged, which
            ' builds ListaItens for this situation.
            Me.ComboSituacao.SelectedIndex = 0

            ' Carrega a combo de tipo
            Me.ComboTipo.Items.Clear()
            ' In every builder, index 0 adds no type fragment; for any other entry, Val of the
            ' text equal to 1 picks one fragment and anything else picks the other.
            Me.ComboTipo.Items.Add(StringResources.GetCachedString(1276644933))
            Me.ComboTipo.Items.Add(StringResources.GetCachedString(1276631110))
            Me.ComboTipo.Items.Add(StringResources.GetCachedString(1276631462))
            Me.ComboTipo.SelectedIndex = 0

            ' Carrega a combo de ordem
            Me.ComboOrdem.Items.Clear()
            ' Same rule as the type combo: index 0 adds no order fragment, Val 1 picks one
            ' fragment and anything else the other.
            Me.ComboOrdem.Items.Add(StringResources.GetCachedString(1276644933))
            Me.ComboOrdem.Items.Add(StringResources.GetCachedString(1275626826))
            Me.ComboOrdem.Items.Add(StringResources.GetCachedString(1275626151))
            Me.ComboOrdem.SelectedIndex = 0

            ' Carrega lookup para o campo de busca
            Me.CampoBusca.Configura(CType(3, NORRARA.Visual.TiposDados), Me.BotaoPesqRapida, Me.LinkSelecionar, 0, False)

            ' Monta cabeçalho no flexG
            Me.objGrade = New GridBinder
            ' Must exist before any grid-mode query, since every builder calls objGrade.Fill.
            Me.objGrade.Initialize(Me.GradeResultados, False)

            ' Hooked inside the guarded block, so plain repeat calls to Initialize do not hook it
            ' again.
            FormStateHelpers.HookFormClosingSave(Me)

            Me.blInicializado = True
        End If
    End Sub

    ''' <summary>
    ''' Clears the checklist and applies status style 1 each time the situation changes. This runs
    ''' before the list is rebuilt.
    ''' </summary>
    Private Sub ComboSituacao_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboSituacao.SelectedIndexChanged
        Me.ListaItens.Items.Clear()
        FormStateHelpers.ApplyQueryStatusStyle(Me, CType(1, NORRARA.Visual.SituacaoConsultas))

        ' Only a situation text whose Val is 0 gets the two fixed entries; for any other situation
        ' the list stays empty.
        If Val(Me.ComboSituacao.Text) = 0 Then
            Me.ListaItens.Items.Add(StringResources.GetCachedString(1275626805), StringResources.GetCachedString(1276778758), String.Empty)
            Me.ListaItens.Items.Add(StringResources.GetCachedString(1276928515), StringResources.GetCachedString(1276819533), String.Empty)
        End If

        ' Checks every entry so all of them are included by default; with an empty list there is
        ' nothing to check.
        Me.ListaItens.CheckAll(True)
    End Sub

    ''' <summary>
    ''' Grid mode: blGerenciar becomes False.
    ''' </summary>
    Private Sub BotaoConsultar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BotaoConsultar.Click
        ' Chama a rotina principal
        Me.Consultar(False)
    End Sub

    ''' <summary>
    ''' Preview mode: the print mode is asked for first, and the statement goes to PrintPreviewForm.
    ''' </summary>
    Private Sub BotaoVisualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BotaoVisualizar.Click
        ' Chama a rotina principal
        Me.Consultar(True)
    End Sub

    ''' <summary>
    ''' Shared driver: it disables the form while the builder runs, dispatches on Val of the
    ''' situation text, then re-enables the form, updates the status style and finishes any print
    ''' output.
    ''' </summary>
    Private Sub Consultar(ByVal pblParam As Boolean)
        ' Estre método é chamado pelos botões de "Consultar" e "Visualizar"

        ' Marca variavel para uso nas demais rotinas
        Me.blGerenciar = pblParam

        ' Desativa o formulario
        Me.Enabled = False

        ' Monta opcoes de relatorio
        Select Case Val(Me.ComboSituacao.Text)
            ' Each case repeats the same print-mode prompt before its builder; only the builder
            ' differs. A Val other than 0, 1 or 2 matches no case, so nothing is queried and the
            ' form is just re-enabled.
            Case 0
                ' Carrega os dados de impressao se estiver no modo "Visualizar"
                If pblParam Then
                    Me.strMontaImpressao = ReportHelper.SelectPrintMode(
                        True, True,
                        Nothing, String.Empty,
                        False, False
                    )
                    ' The form must be re-enabled before Exit Sub, because the re-enable after the
                    ' Select is skipped on this path.
                    If Me.strMontaImpressao = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If

                ' blGerenciar is already set, so the builder picks preview or grid on its own.
                Me.ConsultarOpcao0()

            ' Same prompt and early return as case 0, followed by the two-level builder.
            Case 1
                ' Carrega os dados de impressao se estiver no modo "Visualizar"
                If pblParam Then
                    Me.strMontaImpressao = ReportHelper.SelectPrintMode(
                        True, True,
                        Nothing, String.Empty,
                        False, False
                    )
                    If Me.strMontaImpressao = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If

                Me.ConsultarOpcao1()

            ' Same prompt and early return as case 0, followed by the CarDataDia builder.
            Case 2
                ' Carrega os dados de impressao se estiver no modo "Visualizar"
                If pblParam Then
                    Me.strMontaImpressao = ReportHelper.SelectPrintMode(
                        True, True,
                        Nothing, String.Empty,
                        False, False
                    )
                    If Me.strMontaImpressao = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If

                Me.ConsultarOpcao2()
        End Select

        ' Reativa o formulário
        Me.Enabled = True

        ' Style 2 is applied only in grid mode and only when vConsultaOk equals status 1; preview
        ' mode leaves the style unchanged here.
        If Not pblParam And Me.vConsultaOk = CType(1, NORRARA.Visual.SituacaoConsultas) Then
            FormStateHelpers.ApplyQueryStatusStyle(Me, CType(2, NORRARA.Visual.SituacaoConsultas))
        End If

        ' Finaliza a saída de impressão
        If pblParam Then
            ' Hands the chosen print mode back to the report helper after the builder has
            ' configured PrintPreviewForm.
            ReportHelper.FinishPrintOutput(Me.strMontaImpressao, True, False, False, String.Empty, False)
        End If

        ' Brings this form back on top and focuses it in both modes.
        Me.BringToFront()
        NORRARA.Visual.Forms.Foco(Me, True, True)
    End Sub

    Private Sub BotaoPesqRapida_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BotaoPesqRapida.Click
        ' Chama rotina de lookup
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), Me.CampoBusca, String.Empty, String.Empty, AddressSearchForm.FieldSlot.vqUSU_Codigo, String.Empty)
    End Sub

    ''' <summary>
    ''' On Error Resume Next makes any failure while opening or filling the target forms skip to the
    ''' next statement, and On Error GoTo 0 at the end restores normal handling. The row is read
    ''' from GradeResultados.Row, not from pintRow.
    ''' </summary>
    Private Sub GradeResultados_DblClick(ByVal pintSrc As Integer, ByVal pintRow As Integer) Handles GradeResultados.DblClick
        On Error Resume Next

        Dim strValores() As String
        Dim strStr As String

        ' Aciona rotina de lookup
        If pintSrc < 0 Then

            ' A negative pintSrc only opens the registration form and copies nothing.
            FormStateHelpers.ShowOrActivateForm(My.Forms.ItemRegistrationForm, False, False, True, True, StringResources.GetCachedString(1276646294), DialogMode.Normal, System.Windows.Forms.DialogResult.None)

        Else
            ' Dependendo da opção selecionada se chama o lookup
            Select Case Val(Me.ComboSituacao.Text)
                ' Situations 0 and 1 open the registration form first, then copy column 0 of the
                ' current row only when it is not empty.
                Case 0, 1
                    If FormStateHelpers.ShowOrActivateForm(My.Forms.ItemRegistrationForm, False, False, True, True, StringResources.GetCachedString(1276646294), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then

                        ' Preenche o campo de acordo com a linha informada
                        If Me.GradeResultados.TextMatrix(Me.GradeResultados.Row, 0) <> String.Empty Then
                            My.Forms.ItemRegistrationForm.CodeInputBox.Text = Me.GradeResultados.TextMatrix(Me.GradeResultados.Row, 0)
                        End If

                    End If

                ' Situation 2 picks the target by column 0. When it holds a value, the
                ' registration form receives it; when it is empty, the selection form is filled
                ' from column 1 instead.
                Case 2
                    If Me.GradeResultados.TextMatrix(Me.GradeResultados.Row, 0) <> String.Empty Then
                        If FormStateHelpers.ShowOrActivateForm(My.Forms.ItemRegistrationForm, False, False, True, True, StringResources.GetCachedString(1276646294), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then

                            ' Preenche o campo de acordo com a linha informada
                            My.Forms.ItemRegistrationForm.CodeInputBox.Text = Me.GradeResultados.TextMatrix(Me.GradeResultados.Row, 0)

                        End If
                    Else

                        If FormStateHelpers.ShowOrActivateForm(My.Forms.ItemSelectionForm, False, False, True, True, StringResources.GetCachedString(1276646449), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then

                            ' Column 1 is lowercased, passed through a fixed series of Replace
                            ' calls and trimmed; the two middle calls map two different fragments
                            ' to the same text, so both variants look alike before the split.
                            strStr = Me.GradeResultados.TextMatrix(Me.GradeResultados.Row, 1).ToLower

                            ' Realiza todos os tratamentos de identificação
                            strStr = strStr.Replace(StringResources.GetCachedString(1275625595), String.Empty)
                            strStr = strStr.Replace(StringResources.GetCachedString(1275625547), StringResources.GetCachedString(1276851965))
                            strStr = strStr.Replace(StringResources.GetCachedString(1275625556), StringResources.GetCachedString(1276851965))
                            strStr = strStr.Replace(StringResources.GetCachedString(1276644595), String.Empty).Trim

                            ' Example: a cleaned text "a|b" splits into two elements; the ReDim
                            ' below grows the array to three, leaving the third element Nothing.
                            strValores = strStr.Split("|"c)

                            ' Se a contagem não for suficiente, completa o vetor
                            If strValores.Length < 3 Then
                                ' ReDim Preserve to index 2 keeps the existing entries and adds
                                ' Nothing slots, so indexes 0 to 2 always exist. Fields after the
                                ' third are ignored.
                                ReDim Preserve strValores(2)
                            End If

                            ' Preenche os campos
                            ' -------------------------
                            My.Forms.ItemSelectionForm.VisualTextBox01.Text = NORRARA.Validacoes.NaoNulo(strValores(0), String.Empty, False)
                            ' Missing slots from the ReDim reach NaoNulo as Nothing, with
                            ' String.Empty passed alongside.
                            My.Forms.ItemSelectionForm.VisualTextBox04.Text = NORRARA.Validacoes.NaoNulo(strValores(1), String.Empty, False)
                            My.Forms.ItemSelectionForm.VisualTextBox05.Text = NORRARA.Validacoes.NaoNulo(strValores(2), String.Empty, False)

                            ' LoadRecord runs only after the three text boxes are filled, so it
                            ' sees the values from the row.
                            My.Forms.ItemSelectionForm.LoadRecord()
                            My.Forms.ItemSelectionForm.BringToFront()

                            NORRARA.Visual.Forms.Foco(My.Forms.ItemSelectionForm, True, True)
                        End If
                    End If

                ' Any other situation only opens the registration form.
                Case Else
                    FormStateHelpers.ShowOrActivateForm(My.Forms.ItemRegistrationForm, False, False, True, True, StringResources.GetCachedString(1276646294), DialogMode.Normal, System.Windows.Forms.DialogResult.None)

            End Select
        End If

        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Builds the criteria from three optional parts: the search code with single quotes doubled, a
    ''' type fragment and an order fragment. MontaCriteriosSql formats the combined text, the
    ''' checked names follow a fixed fragment, and the result goes to the preview or the grid.
    ''' </summary>
    Private Sub ConsultarOpcao0()
        ' Example: typing ab'c stores ab''c inside the criteria, keeping the quote within the SQL
        ' literal. With the field empty and both combos at index 0, the criteria text is empty
        ' before formatting.
        Dim strCriteria As String
        ' Only this builder passes True to JoinCheckedItemNames; the other two pass False and add
        ' their own prefix.
        Dim strIn As String
        Dim strSQL As String

        ' Monta critério
        strCriteria = If(Me.CampoBusca.Text <> String.Empty, StringResources.GetCachedString(1275626112) & Me.CampoBusca.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), String.Empty) &
        If(Me.ComboTipo.SelectedIndex = 0, String.Empty, If(Val(Me.ComboTipo.Text) = 1, StringResources.GetCachedString(1275626024), StringResources.GetCachedString(1275626133))) &
        If(Me.ComboOrdem.SelectedIndex = 0, String.Empty, If(Val(Me.ComboOrdem.Text) = 1, StringResources.GetCachedString(1275626400), StringResources.GetCachedString(1275626050)))

        ' Formata para SQL
        strCriteria = AppSession.GetDatabase().MontaCriteriosSql(strCriteria, True)

        ' Recupera os itens marcados
        strIn = FormStateHelpers.JoinCheckedItemNames(Me.ListaItens, True, String.Empty)

        ' Monta o query completo
        strSQL = StringResources.GetCachedString(1275626369) &
                 strCriteria &
                 StringResources.GetCachedString(1276644595) & strIn

        ' Both branches receive the same title, SQL and eight-entry column list, so preview and
        ' grid show the same columns.
        If Me.blGerenciar Then

            ' Visualiza dados
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275625482), strSQL,
                                        New String() {StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638),
                                                      StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276834912), StringResources.GetCachedString(1276834912),
                                                      StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276833962),
                                                      StringResources.GetCachedString(1276175665) & ReportHelper.BuildPaddedQuantityText(False, True)},
                                        String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty
            )
        Else
            ' Grid mode relies on the objGrade created in Initialize.
            Me.objGrade.Fill(StringResources.GetCachedString(1275625482), strSQL,
                             New String() {StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638),
                                           StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276834912), StringResources.GetCachedString(1276834912),
                                           StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276833962),
                                           StringResources.GetCachedString(1276175665) & ReportHelper.BuildPaddedQuantityText(False, True)},
                             True, True, Nothing
            )
        End If
    End Sub

    ''' <summary>
    ''' Builds a statement in two parts joined by a fixed separator. The first part uses level
    ''' intNivel0 with the formatted criteria. The second uses intNivel1, the constants 1 and 2, and
    ''' the criteria extended by one more fragment, before the checked-name filter.
    ''' </summary>
    Private Sub ConsultarOpcao1()
        Dim strSQL As String
        Dim strCriteria As String
        Dim strIn As String
        ' The levels default to 0 and 1 and are changed only by the type combo check below.
        Dim intNivel0 As Integer
        Dim intNivel1 As Integer

        ' Monta critério
        strCriteria = If(Me.CampoBusca.Text <> String.Empty, StringResources.GetCachedString(1275626112) & Me.CampoBusca.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), String.Empty) &
        If(Me.ComboTipo.SelectedIndex = 0, String.Empty, If(Val(Me.ComboTipo.Text) = 1, StringResources.GetCachedString(1275626024), StringResources.GetCachedString(1275626133))) &
        If(Me.ComboOrdem.SelectedIndex = 0, String.Empty, If(Val(Me.ComboOrdem.Text) = 1, StringResources.GetCachedString(1275626400), StringResources.GetCachedString(1275626050)))

        ' Formata para SQL
        strCriteria = AppSession.GetDatabase().MontaCriteriosSql(strCriteria, True)

        ' Recupera os itens marcados
        strIn = FormStateHelpers.JoinCheckedItemNames(Me.ListaItens, False, String.Empty)
        ' The prefix is always added, but the joining fragment only when at least one name came
        ' back, so an empty selection leaves just the prefix.
        strIn = StringResources.GetCachedString(1275625894) &
                If(strIn.Length = 0, String.Empty, StringResources.GetCachedString(1276644857)) & strIn

        intNivel0 = 0
        intNivel1 = 1

        ' Example: with Val(ComboTipo.Text) = 1, the first part gets level -1 and the second gets
        ' 0; any other type gives 0 and 1.
        If Val(Me.ComboTipo.Text) = 1 Then
            intNivel0 = -1
            intNivel1 = 0
        End If

        ' Monta o query completo
        strSQL = StringResources.GetCachedString(1276903352) & CStr(intNivel0) & StringResources.GetCachedString(1275625872) & strCriteria
        ' Separator between the two parts; the second builder uses the same fragment.
        strSQL &= StringResources.GetCachedString(1275629084)
        ' The extra fragment is appended to the already formatted criteria, and that combination
        ' is passed through MontaCriteriosSql again.
        strSQL = strSQL & StringResources.GetCachedString(1276903352) & CStr(intNivel1) & StringResources.GetCachedString(1275629166) & CStr(1) &
                 StringResources.GetCachedString(1276895407) & CStr(2) & StringResources.GetCachedString(1275629557) &
                 AppSession.GetDatabase().MontaCriteriosSql(strCriteria & StringResources.GetCachedString(1275628729), True)
        ' The checked-name filter is appended once, after both parts.
        strSQL = strSQL & StringResources.GetCachedString(1276644595) & strIn

        ' Preview and grid use the same ten-entry column list: two leading entries in front of the
        ' eight used by ConsultarOpcao0.
        If Me.blGerenciar Then

            ' Visualiza dados
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275628784), strSQL,
                                        New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140),
                                                      StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638),
                                                      StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276834912), StringResources.GetCachedString(1276834912),
                                                      StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276833962),
                                                      StringResources.GetCachedString(1276175665) & ReportHelper.BuildPaddedQuantityText(False, True)},
                                        String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty
            )
        Else
            ' Same title, SQL and columns as the preview branch.
            Me.objGrade.Fill(StringResources.GetCachedString(1275628784), strSQL,
                             New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140),
                                           StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638),
                                           StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276834912), StringResources.GetCachedString(1276834912),
                                           StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276833962),
                                           StringResources.GetCachedString(1276175665) & ReportHelper.BuildPaddedQuantityText(False, True)},
                             True, True, Nothing
            )
        End If
    End Sub

    ''' <summary>
    ''' Builds two parts, each placing AppSession.GetDatabase().CarDataDia between fixed fragments
    ''' after the formatted criteria. Each part is formatted on its own before the separator and the
    ''' checked-name filter are added.
    ''' </summary>
    Private Sub ConsultarOpcao2()
        Dim strCriteria As String
        Dim strIn As String
        Dim strSQL As String

        ' Monta critério
        strCriteria = If(Me.CampoBusca.Text <> String.Empty, StringResources.GetCachedString(1275626112) & Me.CampoBusca.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), String.Empty) &
        If(Me.ComboTipo.SelectedIndex = 0, String.Empty, If(Val(Me.ComboTipo.Text) = 1, StringResources.GetCachedString(1275626024), StringResources.GetCachedString(1275626133))) &
        If(Me.ComboOrdem.SelectedIndex = 0, String.Empty, If(Val(Me.ComboOrdem.Text) = 1, StringResources.GetCachedString(1275626400), StringResources.GetCachedString(1275626050)))

        ' Formata para SQL
        strCriteria = AppSession.GetDatabase().MontaCriteriosSql(strCriteria, True)

        ' Recupera os itens marcados
        strIn = FormStateHelpers.JoinCheckedItemNames(Me.ListaItens, False, String.Empty)
        ' Same pattern as ConsultarOpcao1, with a different prefix: the joining fragment is added
        ' only when names were returned.
        strIn = StringResources.GetCachedString(1275628576) &
                If(strIn.Length = 0, String.Empty, StringResources.GetCachedString(1276644857)) & strIn

        ' Monta o query completo
        strSQL = StringResources.GetCachedString(1275628549) & CStr(1) & StringResources.GetCachedString(1275628889) &
                 AppSession.GetDatabase().MontaCriteriosSql(strCriteria & StringResources.GetCachedString(1275628071) & AppSession.GetDatabase().CarDataDia & StringResources.GetCachedString(1275628492), True)
        ' Same separator fragment as in ConsultarOpcao1.
        strSQL &= StringResources.GetCachedString(1275629084)
        ' The second part differs from the first only in the fragments placed around CarDataDia.
        strSQL = strSQL & StringResources.GetCachedString(1275628312) &
                 AppSession.GetDatabase().MontaCriteriosSql(strCriteria & StringResources.GetCachedString(1275627604) & AppSession.GetDatabase().CarDataDia & StringResources.GetCachedString(1275627976), True)
        ' The checked-name filter is appended once at the end.
        strSQL = strSQL & StringResources.GetCachedString(1276644595) & strIn

        ' Seven-entry column list; only this preview call passes a non-empty last argument.
        If Me.blGerenciar Then

            ' Visualiza dados
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275627799), strSQL,
                                        New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140),
                                                      StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638),
                                                      StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276834912),
                                                      StringResources.GetCachedString(1276175665) & ReportHelper.BuildPaddedQuantityText(False, True)},
                                        String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, StringResources.GetCachedString(1275627841)
            )

        Else

            ' Same title, SQL and columns as the preview branch.
            Me.objGrade.Fill(StringResources.GetCachedString(1275627799), strSQL,
                             New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140),
                                           StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638),
                                           StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276834912),
                                           StringResources.GetCachedString(1276175665) & ReportHelper.BuildPaddedQuantityText(False, True)},
                             True, True, Nothing
            )
        End If
    End Sub

    ''' <summary>
    ''' Opens ProductForm and copies the current search text into it only when the open call returns
    ''' True.
    ''' </summary>
    Public Sub OnSelecionarLinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkSelecionar.LinkClicked
        ' Abre o formulário relacionado
        If FormStateHelpers.ShowOrActivateForm(My.Forms.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then

            ' The search code is copied as typed, with no quote doubling, because it goes into a
            ' text box and not into SQL.
            My.Forms.ProductForm.PhoneBox.Text = Me.CampoBusca.Text

        End If
    End Sub

    ''' <summary>
    ''' Runs on every change of CampoBusca: it reads one field through TBLerCampoTabela, with the
    ''' search text's single quotes doubled, and shows the result in CampoDescricao.
    ''' </summary>
    Private Sub CampoBusca_TextChanged(sender As Object, e As EventArgs) Handles CampoBusca.TextChanged
        ' Preenche o campo descritivo

        Me.CampoDescricao.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351),
                                                        StringResources.GetCachedString(1276685106),
                                                        StringResources.GetCachedString(1276648071) & Me.CampoBusca.Text.Replace("'", "''") &
                                                        StringResources.GetCachedString(1276645316), False)
    End Sub
End Class
