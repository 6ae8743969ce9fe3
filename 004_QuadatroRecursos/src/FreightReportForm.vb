''' <summary>
''' Report screen with twelve models, numbered 0 to 11. Each model has a field list in
''' cbModelo_SelectedIndexChanged, a branch in ExecutarConsulta and its own ConsultaModeloN.
''' </summary>
Public NotInheritable Class FreightReportForm

#Region " Variaveis Locais "

    ''' <summary>
    ''' Assigned only on preview runs and read by FinishPrintOutput.
    ''' </summary>
    Private vModoImpressao As NORRARA.Visual.ModosImpressao
    ''' <summary>
    ''' Copied from ExecutarConsulta's argument at the start of every run, before the model branch
    ''' is chosen. Each ConsultaModeloN tests it and calls PrintPreviewForm.ConfigureSource when
    ''' True or bvListView.Fill when False. It keeps its last value between runs, and
    ''' ExecutarConsulta is the only place that writes it.
    ''' </summary>
    Private vVisualizar As Boolean
    ''' <summary>
    ''' Created in Initialize; Nothing until then.
    ''' </summary>
    Private bvListView As GridBinder

#End Region

#Region " Variaveis Globais "

    ''' <summary>
    ''' Compared with status 1 after grid runs to decide the status style.
    ''' </summary>
    Public vConsultaOk As NORRARA.Visual.SituacaoConsultas

#End Region

    ''' <summary>
    ''' Set once Initialize has finished its first full run; it keeps later calls from rebuilding
    ''' the screen.
    ''' </summary>
    Private vTaRodando As Boolean

#Region "Métodos de Leitura"

    ''' <summary>
    ''' Returns an empty string while cbGrupo shows its first item; cbTipo shares the same
    ''' first-item text. Otherwise Val of the text selects the fragment: 1 picks the first, and any
    ''' other value, including text with no leading number, picks the second.
    ''' </summary>
    Private Function GetGrupoCriteria() As String

        ' Holds the chosen fragment until the single assignment at the end, so each branch only
        ' has to set this one variable.
        Dim sRet As String

        ' The test compares display text, not SelectedIndex. In the list Initialize builds, index
        ' 0 is the only cbGrupo item with this string, so choosing it means no group filter is
        ' added.
        If cbGrupo.Text <> StringResources.GetCachedString(1276644933) Then

            ' Val reads only the leading digits of the item text. An item whose text starts with 1
            ' gives 1 and takes the first fragment; an item starting with 2 gives 2 and lands in
            ' the Else branch with the second fragment.
            If Val(cbGrupo.Text) = 1 Then

                sRet = StringResources.GetCachedString(1275751162)

            Else

                sRet = StringResources.GetCachedString(1275750949)

            End If

        Else

            ' An empty result drops the group part from the criteria, because every
            ' ConsultaModeloN appends this value directly after the type filter and before the
            ' date range.
            sRet = String.Empty

        End If

        ' Assigning to the function name sets the return value; nothing runs after it.
        GetGrupoCriteria = sRet

    End Function

    ''' <summary>
    ''' Builds the optional note filter that every ConsultaModeloN appends at the very end of its
    ''' criteria, right after the name filter, so this fragment is always the last one
    ''' MontaCriteriosSql receives, except in model 9.
    ''' </summary>
    Private Function GetObsCriteria() As String

        Dim sRet As String

        ' Whitespace-only text adds no filter. Non-blank text is used untrimmed, so spaces around
        ' the words stay part of the match.
        If Trim(tbObs.Text) = String.Empty Then

            ' A box holding only spaces trims to empty and lands here, so no note fragment is
            ' produced even though the box is not empty.
            sRet = String.Empty

        Else

            ' Apostrophes are doubled so the text stays inside its quoted literal. CarLike wraps
            ' both ends, as it does for the name filter.
            sRet = StringResources.GetCachedString(1275759033) + AppSession.GetDatabase().CarLike + tbObs.Text.Replace("'", "''") + AppSession.GetDatabase().CarLike + StringResources.GetCachedString(1276189780)

        End If

        ' Callers concatenate the result without checking it, so an empty string simply adds
        ' nothing to the criteria.
        GetObsCriteria = sRet

    End Function

#End Region

#Region " Métodos de Eventos do Formulario "

    ''' <summary>
    ''' Calls Initialize(False), so setup runs only the first time the form loads.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Replaces the icon set in the designer with the one from ResourceLoader.
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)
        ' Called before Initialize, so this call still happens if the setup that follows throws.
        My.Forms.MainForm.UpdateScreenList(Me.Text, Me.Name, False)
        ' vTaRodando is an instance field. A newly created instance of the form starts with it
        ' False, so its first Load always runs the full setup.
        Initialize(False)

    End Sub

    ''' <summary>
    ''' Updates the screen list with the same arguments used on Load.
    ''' </summary>
    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        My.Forms.MainForm.UpdateScreenList(Me.Text, Me.Name, False)
        ' Disposes the form right after it closes. FlexGrid, the code boxes and the binder
        ' attached in Initialize cannot be used afterwards, so no handler should touch them once
        ' this has run.
        MyBase.Dispose()

    End Sub

    ''' <summary>
    ''' Fills the combos, sets up the code boxes and creates the grid binder. The body runs only on
    ''' the first call; later calls skip it unless bvParaClick is True, which rebuilds everything
    ''' and resets every filter to its default.
    ''' </summary>
    Public Sub Initialize(Optional ByVal bvParaClick As Boolean = False)

        ' With bvParaClick True the guard is ignored and the whole body runs again. Each combo is
        ' cleared before it is refilled, so a forced rebuild replaces the items instead of
        ' stacking a second copy under the first.
        If bvParaClick = True OrElse vTaRodando = False Then

            ' Cleared first so every full run starts from an empty list. The three items after the
            ' first are read with Val in each criteria expression, so their text must begin with
            ' the type number that ends up in the SQL.
            cbTipo.Items.Clear()
            cbTipo.Items.Add(StringResources.GetCachedString(1276644933))
            cbTipo.Items.Add(StringResources.GetCachedString(1276916828))
            cbTipo.Items.Add(StringResources.GetCachedString(1275754057))
            cbTipo.Items.Add(StringResources.GetCachedString(1275733993))
            ' The first item's text is what the criteria compare against to skip the type filter.
            ' The same string is the first cbGrupo item and the "all" test in GetGrupoCriteria.
            cbTipo.SelectedIndex = 0

            ' Rebuilt the same way as cbTipo: index 0 carries the shared first-item text, and the
            ' two items after it carry the leading numbers that GetGrupoCriteria reads with Val.
            cbGrupo.Items.Clear()
            cbGrupo.Items.Add(StringResources.GetCachedString(1276644933))
            cbGrupo.Items.Add(StringResources.GetCachedString(1275733954))
            cbGrupo.Items.Add(StringResources.GetCachedString(1275744977))
            cbGrupo.SelectedIndex = 0

            ' CDate parses with the current culture. The pieces around the current month and year
            ' must form a valid date in that culture's order, or CDate throws with no handler
            ' here.
            dtInicio.Value = CDate(StringResources.GetCachedString(1276828391) & CStr(Month(Today)) & StringResources.GetCachedString(1276685616) & CStr(Year(Today)))
            ' Today carries a midnight time, so the end date starts at 00:00.
            dtFim.Value = Today

            ' The twelve model items must keep this order, with text beginning 0 to 11.
            ' cbModelo_SelectedIndexChanged, ExecutarConsulta and FlexGrid_DblClick all read Val
            ' of the text, not SelectedIndex, so an item whose leading number does not match its
            ' model would build one model's field list and run another model's query.
            cbModelo.Items.Clear()
            cbModelo.Items.Add(StringResources.GetCachedString(1276825726))
            cbModelo.Items.Add(StringResources.GetCachedString(1275754402))
            cbModelo.Items.Add(StringResources.GetCachedString(1275754393))
            cbModelo.Items.Add(StringResources.GetCachedString(1275754444))
            cbModelo.Items.Add(StringResources.GetCachedString(1275754247))
            cbModelo.Items.Add(StringResources.GetCachedString(1275754363))
            cbModelo.Items.Add(StringResources.GetCachedString(1275753654))
            cbModelo.Items.Add(StringResources.GetCachedString(1275753701))
            cbModelo.Items.Add(StringResources.GetCachedString(1275753692))
            cbModelo.Items.Add(StringResources.GetCachedString(1275753488))
            cbModelo.Items.Add(StringResources.GetCachedString(1275753592))
            cbModelo.Items.Add(StringResources.GetCachedString(1275753904))

            ' After Clear the index is -1, so setting it to 0 raises SelectedIndexChanged, which
            ' fills lvCampos. The items must be added before this line.
            cbModelo.SelectedIndex = 0

            ' Type 1 is given to the codes that criteria and lookups read with Val. Type 3 goes to
            ' Registro6, Produto and Obs, which are compared as quoted text.
            tbCodRegistro5.Configura(CType(1, NORRARA.Visual.TiposDados), bvRegistro5, lbRegistro5, 0, False)
            tbCodCliente.Configura(CType(1, NORRARA.Visual.TiposDados), bvCliente, lbCliente, 0, False)
            ' Config is set up as numeric, matching tbCodConfig_TextChanged and every criteria
            ' expression, which all pass its text through Val before use.
            tbCodConfig.Configura(CType(1, NORRARA.Visual.TiposDados), bvConfig, lbConfig, 0, False)
            tbCodRegistro6.Configura(CType(3, NORRARA.Visual.TiposDados), bvRegistro6, lbRegistro6, 0, False)
            ' Each Configura call ties a code box to the lookup button and link label whose Click
            ' and LinkClicked handlers appear further down; those handlers expect the same three
            ' controls.
            tbCodRegistro3.Configura(CType(1, NORRARA.Visual.TiposDados), bvRegistro3, lbRegistro3, 0, False)
            tbCodProduto.Configura(CType(3, NORRARA.Visual.TiposDados), bvProduto, lbProduto, 0, False)
            ' tbObs gets no button and no label, so it has no lookup; its text reaches the query
            ' only through GetObsCriteria.
            tbObs.Configura(CType(3, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)

            ' A new binder is attached to FlexGrid on every full run of Initialize. Every grid
            ' query fills through it, so it must exist before the first query.
            bvListView = New GridBinder
            ' The binder is tied to FlexGrid, the same grid whose DblClick handler reads cells by
            ' row and column after a grid run.
            bvListView.Initialize(FlexGrid, False)

            ' A forced rebuild through bvParaClick registers this hook again, together with the
            ' rest of the setup.
            FormStateHelpers.HookFormClosingSave(Me)
            ' The guard is set last. If anything above throws, the next call to Initialize runs
            ' the whole setup again.
            vTaRodando = True

        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the field list for the newly chosen model.
    ''' </summary>
    Private Sub cbModelo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbModelo.SelectedIndexChanged

        ' Double because Val returns Double. The branches compare exactly with whole numbers, so a
        ' leading number with a fraction matches none.
        Dim vModelo As Double

        ' Clearing first keeps the list to exactly the chosen model's fields; without it,
        ' switching models would leave the previous model's items under the new ones, and their
        ' keys would end up in the SQL.
        lvCampos.Items.Clear()
        ' Every model change resets the status style to 1, the same value ExecutarConsulta
        ' compares vConsultaOk against.
        FormStateHelpers.ApplyQueryStatusStyle(Me, CType(1, NORRARA.Visual.SituacaoConsultas))

        ' An item whose text starts with 10 gives 10; an item whose text has no leading digits
        ' gives 0 and builds model 0's list.
        vModelo = Val(cbModelo.Text)

        ' One branch per model 0 to 11. The same numbers pick the branch in ExecutarConsulta and
        ' the ConsultaModeloN that runs. Adding a model needs a cbModelo item, a branch here, a
        ' branch there and a new ConsultaModeloN.
        If vModelo = 0 Then

            ' Items.Add(key, text, imageKey): the first string is the item key, which
            ' JoinCheckedItemNames puts into the SQL; the second is only the text shown. The same
            ' key/text pairs recur across models for the same field.
            lvCampos.Items.Add(StringResources.GetCachedString(1276928091), StringResources.GetCachedString(1275729158), String.Empty)
            ' This second pair comes back as the second item of model 1 and as the first item of
            ' model 5.
            lvCampos.Items.Add(StringResources.GetCachedString(1276928310), StringResources.GetCachedString(1276684478), String.Empty)
            lvCampos.Items.Add(StringResources.GetCachedString(1275750935), StringResources.GetCachedString(1275751025), String.Empty)
            lvCampos.Items.Add(StringResources.GetCachedString(1275750989), StringResources.GetCachedString(1275751346), String.Empty)
            lvCampos.Items.Add(StringResources.GetCachedString(1276928099), StringResources.GetCachedString(1276824151), String.Empty)
            ' Models 3 and 7 reuse this key with a different display text, so the SQL gets the
            ' same field key while the list shows another label.
            lvCampos.Items.Add(StringResources.GetCachedString(1276928398), StringResources.GetCachedString(1275728054), String.Empty)
            ' Models 2 and 6 carry this same key and text pair.
            lvCampos.Items.Add(StringResources.GetCachedString(1276928464), StringResources.GetCachedString(1276846250), String.Empty)
            lvCampos.Items.Add(StringResources.GetCachedString(1275751301), StringResources.GetCachedString(1276860295), String.Empty)
            lvCampos.Items.Add(StringResources.GetCachedString(1275751400), StringResources.GetCachedString(1275751379), String.Empty)
            ' Model 0's list ends here with ten items, the longest of the twelve. Its format
            ' arrays below hold twenty entries, and that count stays fixed whatever is checked.
            lvCampos.Items.Add(StringResources.GetCachedString(1275751217), StringResources.GetCachedString(1275751192), String.Empty)

        ElseIf vModelo = 1 Then

            ' Models 1 to 4 all start with this item and end with the same closing item; only the
            ' middle item differs between them.
            lvCampos.Items.Add(StringResources.GetCachedString(1276928091), StringResources.GetCachedString(1275729158), String.Empty)
            lvCampos.Items.Add(StringResources.GetCachedString(1276928310), StringResources.GetCachedString(1276684478), String.Empty)
            ' This closing pair is also the last item of models 5 to 8.
            lvCampos.Items.Add(StringResources.GetCachedString(1275751288), StringResources.GetCachedString(1275750567), String.Empty)

        ElseIf vModelo = 2 Then

            lvCampos.Items.Add(StringResources.GetCachedString(1276928091), StringResources.GetCachedString(1275729158), String.Empty)
            lvCampos.Items.Add(StringResources.GetCachedString(1276928464), StringResources.GetCachedString(1276846250), String.Empty)
            lvCampos.Items.Add(StringResources.GetCachedString(1275751288), StringResources.GetCachedString(1275750567), String.Empty)

        ElseIf vModelo = 3 Then

            lvCampos.Items.Add(StringResources.GetCachedString(1276928091), StringResources.GetCachedString(1275729158), String.Empty)
            lvCampos.Items.Add(StringResources.GetCachedString(1276928398), StringResources.GetCachedString(1276825204), String.Empty)
            lvCampos.Items.Add(StringResources.GetCachedString(1275751288), StringResources.GetCachedString(1275750567), String.Empty)

        ElseIf vModelo = 4 Then

            lvCampos.Items.Add(StringResources.GetCachedString(1276928091), StringResources.GetCachedString(1275729158), String.Empty)
            ' This pair also opens models 8 and 9.
            lvCampos.Items.Add(StringResources.GetCachedString(1276928493), StringResources.GetCachedString(1276857294), String.Empty)
            lvCampos.Items.Add(StringResources.GetCachedString(1275751288), StringResources.GetCachedString(1275750567), String.Empty)

        ElseIf vModelo = 5 Then

            ' Models 5 to 8 are models 1 to 4 without their first item: model 5 keeps model 1's
            ' middle item, model 6 keeps model 2's, model 7 keeps model 3's and model 8 keeps
            ' model 4's, each followed by the shared closing item.
            lvCampos.Items.Add(StringResources.GetCachedString(1276928310), StringResources.GetCachedString(1276684478), String.Empty)
            lvCampos.Items.Add(StringResources.GetCachedString(1275751288), StringResources.GetCachedString(1275750567), String.Empty)

        ElseIf vModelo = 6 Then

            lvCampos.Items.Add(StringResources.GetCachedString(1276928464), StringResources.GetCachedString(1276846250), String.Empty)
            lvCampos.Items.Add(StringResources.GetCachedString(1275751288), StringResources.GetCachedString(1275750567), String.Empty)

        ElseIf vModelo = 7 Then

            lvCampos.Items.Add(StringResources.GetCachedString(1276928398), StringResources.GetCachedString(1276825204), String.Empty)
            lvCampos.Items.Add(StringResources.GetCachedString(1275751288), StringResources.GetCachedString(1275750567), String.Empty)

        ElseIf vModelo = 8 Then

            lvCampos.Items.Add(StringResources.GetCachedString(1276928493), StringResources.GetCachedString(1276857294), String.Empty)
            lvCampos.Items.Add(StringResources.GetCachedString(1275751288), StringResources.GetCachedString(1275750567), String.Empty)

        ElseIf vModelo = 9 Then

            lvCampos.Items.Add(StringResources.GetCachedString(1276928493), StringResources.GetCachedString(1276857294), String.Empty)
            ' After the opening pair it shares with models 4 and 8, model 9's other three items
            ' appear in no other model.
            lvCampos.Items.Add(StringResources.GetCachedString(1275750591), StringResources.GetCachedString(1275750603), String.Empty)
            lvCampos.Items.Add(StringResources.GetCachedString(1275750437), StringResources.GetCachedString(1275750513), String.Empty)
            lvCampos.Items.Add(StringResources.GetCachedString(1275750477), StringResources.GetCachedString(1275750809), String.Empty)

        ElseIf vModelo = 10 Then

            ' This first key differs from the first key of models 0 to 4 but shows the same
            ' display text, so two different SQL keys look alike in the list.
            lvCampos.Items.Add(StringResources.GetCachedString(1275750901), StringResources.GetCachedString(1275729158), String.Empty)
            lvCampos.Items.Add(StringResources.GetCachedString(1275750688), StringResources.GetCachedString(1275750671), String.Empty)
            ' This item and the next one also appear, in the same order, at the start of model 11.
            lvCampos.Items.Add(StringResources.GetCachedString(1275750758), StringResources.GetCachedString(1275750739), String.Empty)
            lvCampos.Items.Add(StringResources.GetCachedString(1275754152), StringResources.GetCachedString(1276856772), String.Empty)
            lvCampos.Items.Add(StringResources.GetCachedString(1275754138), StringResources.GetCachedString(1275754181), String.Empty)
            lvCampos.Items.Add(StringResources.GetCachedString(1275754028), StringResources.GetCachedString(1277096455), String.Empty)

        ElseIf vModelo = 11 Then

            lvCampos.Items.Add(StringResources.GetCachedString(1275750758), StringResources.GetCachedString(1275750739), String.Empty)
            lvCampos.Items.Add(StringResources.GetCachedString(1275754152), StringResources.GetCachedString(1276856772), String.Empty)
            ' This key differs from model 10's fifth key, yet both show the same display text.
            lvCampos.Items.Add(StringResources.GetCachedString(1275754005), StringResources.GetCachedString(1275754181), String.Empty)

        End If

        ' After a model change every field starts checked, so by default the output has all of
        ' that model's fields.
        lvCampos.CheckAll(True)

    End Sub

#End Region

#Region " Métodos dos Botões "

    Private Sub btConsultar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btConsultar.Click

        ' Grid run: results go into FlexGrid through bvListView, and the status style may switch
        ' to 2 once the run has finished.
        Call ExecutarConsulta(False)

    End Sub

    Private Sub btVisualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btVisualizar.Click

        ' Preview run: a print mode is asked for first, and the report is finished only after the
        ' chosen model has configured the preview source.
        Call ExecutarConsulta(True)

    End Sub

    ''' <summary>
    ''' Runs the model chosen in cbModelo, filling the grid or, when bvVisualizar is True, sending
    ''' the result to print preview. The form stays disabled while the query runs. Every path out
    ''' re-enables it: the cancel branches do so themselves, and the normal path does so below. Each
    ''' ConsultaModeloN traps its own errors, so control always comes back here.
    ''' </summary>
    Private Sub ExecutarConsulta(ByVal bvVisualizar As Boolean)

        ' Double because Val returns Double. The If chain compares it exactly with 0 to 11, so a
        ' leading number such as 2.5 matches no branch and only the steps after End If run.
        Dim vParaPesq As Double

        ' Stored on the form because the ConsultaModeloN subs take no parameters and read this
        ' field to choose between preview and grid.
        vVisualizar = bvVisualizar
        ' Disabling the whole form also blocks edits to the filters, the field list and cbModelo,
        ' which each ConsultaModeloN reads while it builds its statement.
        Me.Enabled = False

        ' Val reads only the leading number of the item text, and a text with none gives 0, which
        ' runs model 0. A value outside 0 to 11 matches no branch, so no query runs.
        vParaPesq = Val(cbModelo.Text)

        If vParaPesq = 0 Then

            ' Only preview runs ask for a print mode; grid runs skip straight to the query and
            ' leave vModoImpressao with whatever it held before.
            If bvVisualizar Then
                ' Model 0 is the only one that passes False as the first argument.
                vModoImpressao = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, False, False)
                ' A print mode of -1 ends the run before any query. Exit Sub skips the re-enable
                ' at the end, so it has to happen here.
                If CInt(vModoImpressao) = -1 Then
                    Me.Enabled = True
                    Exit Sub
                End If
            End If
            ' Reached by a grid run or by a preview run that was not cancelled; model 0's
            ' statement is built and sent to the grid or to the preview according to vVisualizar.
            Call ConsultaModelo0()

        ElseIf vParaPesq = 1 Then

            If bvVisualizar Then
                ' Models 1 to 11 make this identical SelectPrintMode call with True as the first
                ' argument, and each branch repeats the same cancel check before its query.
                vModoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                If CInt(vModoImpressao) = -1 Then
                    Me.Enabled = True
                    Exit Sub
                End If
            End If
            ' Every branch from here on differs only in the number it tests and the
            ' ConsultaModeloN it calls; that number must match the leading number of that model's
            ' cbModelo item.
            Call ConsultaModelo1()

        ElseIf vParaPesq = 2 Then

            If bvVisualizar Then
                vModoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                If CInt(vModoImpressao) = -1 Then
                    Me.Enabled = True
                    Exit Sub
                End If
            End If
            Call ConsultaModelo2()

        ElseIf vParaPesq = 3 Then

            If bvVisualizar Then
                vModoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                If CInt(vModoImpressao) = -1 Then
                    Me.Enabled = True
                    Exit Sub
                End If
            End If
            Call ConsultaModelo3()

        ElseIf vParaPesq = 4 Then

            If bvVisualizar Then
                vModoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                If CInt(vModoImpressao) = -1 Then
                    Me.Enabled = True
                    Exit Sub
                End If
            End If
            Call ConsultaModelo4()

        ElseIf vParaPesq = 5 Then

            If bvVisualizar Then
                vModoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                If CInt(vModoImpressao) = -1 Then
                    Me.Enabled = True
                    Exit Sub
                End If
            End If
            Call ConsultaModelo5()

        ElseIf vParaPesq = 6 Then

            If bvVisualizar Then
                vModoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                If CInt(vModoImpressao) = -1 Then
                    Me.Enabled = True
                    Exit Sub
                End If
            End If
            Call ConsultaModelo6()

        ElseIf vParaPesq = 7 Then

            If bvVisualizar Then
                vModoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                If CInt(vModoImpressao) = -1 Then
                    Me.Enabled = True
                    Exit Sub
                End If
            End If
            Call ConsultaModelo7()

        ElseIf vParaPesq = 8 Then

            If bvVisualizar Then
                vModoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                If CInt(vModoImpressao) = -1 Then
                    Me.Enabled = True
                    Exit Sub
                End If
            End If
            Call ConsultaModelo8()

        ElseIf vParaPesq = 9 Then

            If bvVisualizar Then
                vModoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                If CInt(vModoImpressao) = -1 Then
                    Me.Enabled = True
                    Exit Sub
                End If
            End If
            Call ConsultaModelo9()

        ElseIf vParaPesq = 10 Then

            If bvVisualizar Then
                vModoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                If CInt(vModoImpressao) = -1 Then
                    Me.Enabled = True
                    Exit Sub
                End If
            End If
            Call ConsultaModelo10()

        ElseIf vParaPesq = 11 Then

            If bvVisualizar Then
                vModoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                If CInt(vModoImpressao) = -1 Then
                    Me.Enabled = True
                    Exit Sub
                End If
            End If
            ' Model 11 is the last branch; any Val above 11 falls through every test.
            Call ConsultaModelo11()

        End If

        ' Reached after every model branch, including one that failed inside its ConsultaModeloN.
        Me.Enabled = True

        ' The status style changes to 2 only after a grid run, and only when vConsultaOk equals 1.
        ' Preview runs leave the style as it was.
        If bvVisualizar = False And vConsultaOk = CType(1, NORRARA.Visual.SituacaoConsultas) Then

            ' Style 2 is applied only here; cbModelo_SelectedIndexChanged sets style 1 back on the
            ' next model change. vConsultaOk is Public, so other code can set the value this test
            ' reads.
            FormStateHelpers.ApplyQueryStatusStyle(Me, CType(2, NORRARA.Visual.SituacaoConsultas))

        End If

        If bvVisualizar = True Then

            ' Preview output is finished only after ConfigureSource has run for the chosen model,
            ' using the mode picked above.
            ReportHelper.FinishPrintOutput(vModoImpressao, True, False, False, String.Empty, False)

        End If

        ' Brings this form back to the front and gives it focus once the preview or grid run has
        ' finished.
        Me.BringToFront()
        ' Called on every run that reaches the end, grid or preview, after BringToFront.
        NORRARA.Visual.Forms.Foco(Me, True, True)

    End Sub

    ''' <summary>
    ''' The code box passed in is the one whose TextChanged refreshes the description next to it.
    ''' </summary>
    Private Sub bvRegistro3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bvRegistro3.Click

        ' Opens the Registro3 lookup with tbCodRegistro3 as the target box. Every lookup handler
        ' here passes slot 0 and empty strings for the remaining text arguments and differs only
        ' in the title string and the box.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646052), tbCodRegistro3, String.Empty, String.Empty, CType(0, AddressSearchForm.FieldSlot), String.Empty)

    End Sub

    Private Sub bvRegistro6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bvRegistro6.Click

        ' Registro6 is text-coded, so whatever the lookup writes into tbCodRegistro6 is later
        ' quoted, not passed through Val, both in its TextChanged read and in the criteria.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646775), tbCodRegistro6, String.Empty, String.Empty, CType(0, AddressSearchForm.FieldSlot), String.Empty)

    End Sub

    Private Sub bvCliente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bvCliente.Click

        ' The title string here is the same one lbCliente_LinkClicked passes to
        ' ShowOrActivateForm.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645522), tbCodCliente, String.Empty, String.Empty, CType(0, AddressSearchForm.FieldSlot), String.Empty)

    End Sub

    Private Sub bvConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bvConfig.Click

        ' Shares its title string with lbConfig_LinkClicked; the code lands in tbCodConfig, whose
        ' TextChanged builds the three-part description.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646021), tbCodConfig, String.Empty, String.Empty, CType(0, AddressSearchForm.FieldSlot), String.Empty)

    End Sub

    Private Sub bvProduto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bvProduto.Click

        ' Shares its title string with lbProduto_LinkClicked and with the model 11 branch of
        ' FlexGrid_DblClick.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), tbCodProduto, String.Empty, String.Empty, CType(0, AddressSearchForm.FieldSlot), String.Empty)

    End Sub

    Private Sub bvRegistro5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bvRegistro5.Click

        ' Shares its title string with lbRegistro5_LinkClicked; the code lands in tbCodRegistro5,
        ' which is read with Val.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), tbCodRegistro5, String.Empty, String.Empty, CType(0, AddressSearchForm.FieldSlot), String.Empty)

    End Sub

#End Region

#Region " Métodos da LinkLabel "

    ''' <summary>
    ''' Handles only lbRegistro3. The code is copied only when ShowOrActivateForm returns True, and
    ''' only after the editor is shown.
    ''' </summary>
    Public Sub OpenCodeLookup(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lbRegistro3.LinkClicked

        ' The code is copied as typed, not through Val, so the editor's box gets exactly what
        ' tbCodRegistro3 shows, including any characters Val would drop.
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm3, False, False, True, True, StringResources.GetCachedString(1276646052), CType(0, DialogMode), System.Windows.Forms.DialogResult.None) Then
            My.Forms.RecordEditorForm3.CodeBox.Text = tbCodRegistro3.Text
        End If

    End Sub

    Public Sub lbRegistro6_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lbRegistro6.LinkClicked

        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm6, False, False, True, True, StringResources.GetCachedString(1276646775), CType(0, DialogMode), System.Windows.Forms.DialogResult.None) Then
            ' RecordEditorForm6 exposes its box as GetCodeBox while the other editors use CodeBox,
            ' so the property name has to match the target form.
            My.Forms.RecordEditorForm6.GetCodeBox.Text = tbCodRegistro6.Text
        End If

    End Sub

    Public Sub lbCliente_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lbCliente.LinkClicked

        ' CustomerForm2 receives the client code unchanged, in its CodeBox.
        If FormStateHelpers.ShowOrActivateForm(My.Forms.CustomerForm2, False, False, True, True, StringResources.GetCachedString(1276645522), CType(0, DialogMode), System.Windows.Forms.DialogResult.None) Then
            My.Forms.CustomerForm2.CodeBox.Text = tbCodCliente.Text
        End If

    End Sub

    Public Sub lbConfig_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lbConfig.LinkClicked

        ' The config code goes into NotesTimedTextBox on ConfigForm.
        If FormStateHelpers.ShowOrActivateForm(My.Forms.ConfigForm, False, False, True, True, StringResources.GetCachedString(1276646021), CType(0, DialogMode), System.Windows.Forms.DialogResult.None) Then
            My.Forms.ConfigForm.NotesTimedTextBox.Text = tbCodConfig.Text
        End If

    End Sub

    Public Sub lbProduto_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lbProduto.LinkClicked

        If FormStateHelpers.ShowOrActivateForm(My.Forms.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), CType(0, DialogMode), System.Windows.Forms.DialogResult.None) Then
            ' The product code goes into ProductForm.PhoneBox as typed.
            My.Forms.ProductForm.PhoneBox.Text = tbCodProduto.Text
        End If

    End Sub

    Public Sub lbRegistro5_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lbRegistro5.LinkClicked

        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), CType(0, DialogMode), System.Windows.Forms.DialogResult.None) Then
            ' Same pattern as the other links: RecordEditorForm5 gets the raw text of
            ' tbCodRegistro5 only after ShowOrActivateForm returns True.
            My.Forms.RecordEditorForm5.CodeBox.Text = tbCodRegistro5.Text
        End If

    End Sub

#End Region

#Region " Métodos de TextChanged "

    ''' <summary>
    ''' Runs a database read on every text change, keystrokes included. Val turns text with no
    ''' leading digits into code 0, and that lookup still runs and replaces the description.
    ''' </summary>
    Private Sub tbCodRegistro3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbCodRegistro3.TextChanged

        ' The third argument is a fixed fragment joined to Val of the code. Typing 123 runs three
        ' reads, for 1, 12 and 123, and a box holding 7x reads code 7.
        tbRegistro3.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276759792), StringResources.GetCachedString(1276644309) & Val(tbCodRegistro3.Text), False)

    End Sub

    Private Sub tbCodRegistro6_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbCodRegistro6.TextChanged

        ' Registro6 codes are text: they are quoted with apostrophes doubled, not passed through
        ' Val.
        tbRegistro6.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276758107), StringResources.GetCachedString(1276648071) + tbCodRegistro6.Text.Replace("'", "''") + StringResources.GetCachedString(1276645316), False)

    End Sub

    Private Sub tbCodCliente_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbCodCliente.TextChanged

        ' Client and Registro5 share the first argument string, while Registro3, Registro6 and
        ' Produto share another; the second argument is different for each box.
        tbCliente.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & Val(tbCodCliente.Text), False)

    End Sub

    Private Sub tbCodConfig_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbCodConfig.TextChanged

        ' Starts as Nothing and is handed to TBExecutaSql; its fields are read only after that
        ' call reports at least one row.
        Dim a As NORRARA.Dados.Recordset = Nothing
        ' One database object is fetched and used for both the query and the result, while the
        ' other TextChanged handlers call GetDatabase inline.
        Dim db As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        Dim str As String

        ' Worked case: the text 15 gives the fixed fragment followed by 15, and an empty box gives
        ' the fragment followed by 0, so the query still runs.
        str = StringResources.GetCachedString(1275758790) & Val(tbCodConfig.Text)

        ' TBExecutaSql returns a row count. Only a count above zero fills the description; zero or
        ' less clears it.
        If db.TBExecutaSql(str, a, String.Empty, True, String.Empty, False) > 0 Then

            ' Built from the first row: one field formatted by FormatEx, one numeric field read
            ' through Val, and one field appended as is.
            tbConfig.Text = StringResources.GetCachedString(1275758680) & NORRARA.Formatacao.FormatEx(CStr(a.Value(StringResources.GetCachedString(1276822729))), StringResources.GetCachedString(1276833962), False, True, False, False) & StringResources.GetCachedString(1275759019) & Val(a.Value(StringResources.GetCachedString(1276685264))) & StringResources.GetCachedString(1276645201) & a.Value(StringResources.GetCachedString(1276645214))

        Else

            ' Clearing here means an unknown or zero code does not leave the description from the
            ' previous keystroke in place.
            tbConfig.Text = String.Empty

        End If

        ' Drops the recordset reference once the text has been built.
        a = Nothing

    End Sub

    Private Sub tbCodProduto_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbCodProduto.TextChanged

        ' Product codes are text, quoted the same way as Registro6.
        tbProduto.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) + tbCodProduto.Text.Replace("'", "''") + StringResources.GetCachedString(1276645316), False)

    End Sub

    Private Sub tbCodRegistro5_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbCodRegistro5.TextChanged

        ' Numeric like Registro3 and Cliente: Val of the text is joined to the shared fragment, so
        ' 0 or no leading digits still runs a read for code 0.
        tbRegistro5.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(tbCodRegistro5.Text), False)

    End Sub

#End Region

#Region " Métodos da Grade "

    ''' <summary>
    ''' Only the sign of vLinha is tested; the rows copied below come from FlexGrid.Row.
    ''' </summary>
    Private Sub FlexGrid_DblClick(ByVal vLinha As Integer, ByVal vColuna As Integer) Handles FlexGrid.DblClick

        ' Any failure here is skipped silently, such as reading a cell the grid does not have. On
        ' Error GoTo 0 at the end restores normal error handling.
        On Error Resume Next

        ' A negative row opens the form without copying any value into it.
        If vLinha < 0 Then

            ' Opens ClientRecordForm with the same title string used by the Case 0, 10 and Case
            ' Else branches.
            FormStateHelpers.ShowOrActivateForm(My.Forms.ClientRecordForm, False, False, True, True, StringResources.GetCachedString(1276646129), CType(0, DialogMode), System.Windows.Forms.DialogResult.None)

        Else

            ' The model is read from cbModelo at click time, not taken from the run that filled
            ' the grid. Picking another model after a run changes what a double-click opens.
            Select Case Val(cbModelo.Text)

                ' Val returns Double, so Case 0, 10 matches only those exact values.
                Case 0, 10

                    ' Models 0 and 10 copy columns 0 and 1 of the current row into the two boxes.
                    ' Those models must keep those two values in those column positions.
                    If FormStateHelpers.ShowOrActivateForm(My.Forms.ClientRecordForm, False, False, True, True, StringResources.GetCachedString(1276646129), CType(0, DialogMode), System.Windows.Forms.DialogResult.None) Then
                        ' FlexGrid.Row, not vLinha, picks the row, so the copied values come from
                        ' the grid's current row; each copy happens only when ShowOrActivateForm
                        ' returns True.
                        My.Forms.ClientRecordForm.FilterTimerBox.Text = FlexGrid.TextMatrix(FlexGrid.Row, 0)
                        My.Forms.ClientRecordForm.GetAutoSearchTextBox.Text = FlexGrid.TextMatrix(FlexGrid.Row, 1)
                    End If

                ' Only model 11 opens ProductForm; every other model opens ClientRecordForm.
                Case 11

                    If FormStateHelpers.ShowOrActivateForm(My.Forms.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), CType(0, DialogMode), System.Windows.Forms.DialogResult.None) Then
                        ' Model 11 sends column 0 to the same PhoneBox that the lbProduto link
                        ' fills.
                        My.Forms.ProductForm.PhoneBox.Text = FlexGrid.TextMatrix(FlexGrid.Row, 0)
                    End If

                ' Models 1 to 9, and any Val outside 0 to 11, open ClientRecordForm and copy
                ' nothing.
                Case Else

                    FormStateHelpers.ShowOrActivateForm(My.Forms.ClientRecordForm, False, False, True, True, StringResources.GetCachedString(1276646129), CType(0, DialogMode), System.Windows.Forms.DialogResult.None)

            End Select

        End If

        On Error GoTo 0

    End Sub

#End Region

#Region " Métodos "

    ''' <summary>
    ''' Builds model 0's statement from the filters and checked fields and sends it to the preview
    ''' or the grid, depending on vVisualizar.
    ''' </summary>
    Private Sub ConsultaModelo0()

        ' Reused: it first holds the raw joined fragments and then the result of
        ' MontaCriteriosSql.
        Dim vSqlCriteria As String
        Dim vCampos As String
        Dim vSqlSelect As String

        ' Any error from here on, in the criteria build, MontaCriteriosSql, ConfigureSource or
        ' Fill, jumps to ErrTrat.
        On Error GoTo ErrTrat

        ' Every ConsultaModeloN repeats this same criteria expression, so a filter change must be
        ' made in all twelve. Each optional filter is added only when it is set. Numeric codes
        ' count as set when Val is non-zero, so an empty box, "0" or text with no leading digits
        ' adds no filter. Text codes count as set when non-empty; Registro6 is trimmed before that
        ' test and the product code is not. The type filter is skipped while cbTipo shows its
        ' first item. The date range and the name filter are always added. When tbNome is empty,
        ' the name fragment holds only the two CarLike markers. Apostrophes are doubled so typed
        ' text stays inside its quoted literal.
        vSqlCriteria = If(Val(tbCodRegistro5.Text) <> 0, StringResources.GetCachedString(1277052218) & Val(tbCodRegistro5.Text), String.Empty) &
                       If(Val(tbCodConfig.Text) <> 0, StringResources.GetCachedString(1275753974) & Val(tbCodConfig.Text), String.Empty) &
                       If(tbCodProduto.Text <> String.Empty, StringResources.GetCachedString(1275753945) & tbCodProduto.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), String.Empty) &
                       If(Trim(tbCodRegistro6.Text) <> String.Empty, StringResources.GetCachedString(1275753734) & tbCodRegistro6.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), String.Empty) &
                       If(Val(tbCodCliente.Text) <> 0, StringResources.GetCachedString(1275753836) & Val(tbCodCliente.Text), String.Empty) &
                       If(Val(tbCodRegistro3.Text) <> 0, StringResources.GetCachedString(1275753813) & Val(tbCodRegistro3.Text), String.Empty) &
                       If(cbTipo.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1275753149) & Val(cbTipo.Text)) &
                       GetGrupoCriteria() & StringResources.GetCachedString(1275753194) & AppSession.GetDatabase().CDataDB(CStr(dtInicio.Value), True) &
                       StringResources.GetCachedString(1275753168) & AppSession.GetDatabase().CDataDB(CStr(dtFim.Value), True) &
                       StringResources.GetCachedString(1275753022) & AppSession.GetDatabase().CarLike & tbNome.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316) & GetObsCriteria()

        ' The joined fragments go through MontaCriteriosSql, and the result is placed between the
        ' model's select prefix and suffix.
        vSqlCriteria = AppSession.GetDatabase().MontaCriteriosSql(vSqlCriteria, True)

        ' The keys of the checked lvCampos items are joined and appended after the model's suffix
        ' string. If the user unchecks fields, this part of the statement changes.
        vCampos = FormStateHelpers.JoinCheckedItemNames(lvCampos, True, String.Empty)
        ' Models 0 and 10 use the same suffix string before the field list.
        vSqlSelect = StringResources.GetCachedString(1275753074) & vSqlCriteria & StringResources.GetCachedString(1276644595) & vCampos

        If vVisualizar Then

            ' This format array has one entry per output column, and the identical array is passed
            ' to Fill below. Keep both in step so the grid and the preview format the columns the
            ' same way. Entries differ only in the number of '@' characters that lead them.
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275752736), vSqlSelect, New String() {StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276858993), New String("@"c, 13) & StringResources.GetCachedString(1276641638), New String("@"c, 40) & StringResources.GetCachedString(1276641638), New String("@"c, 13) & StringResources.GetCachedString(1276641638), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276858993), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276858993), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276858993), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276300322), StringResources.GetCachedString(1276300322), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276827962), StringResources.GetCachedString(1276679707)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

        Else

            ' Fill gets the same source name and format array as ConfigureSource above, followed
            ' by True, True, Nothing, which every model's grid run passes unchanged.
            bvListView.Fill(StringResources.GetCachedString(1275752736), vSqlSelect, New String() {StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276858993), New String("@"c, 13) & StringResources.GetCachedString(1276641638), New String("@"c, 40) & StringResources.GetCachedString(1276641638), New String("@"c, 13) & StringResources.GetCachedString(1276641638), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276858993), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276858993), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276858993), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276300322), StringResources.GetCachedString(1276300322), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276827962), StringResources.GetCachedString(1276679707)}, True, True, Nothing)

        End If

        ' Keeps the normal path out of ErrTrat.
        Exit Sub

ErrTrat:
        ' The error is shown and not rethrown, so ExecutarConsulta carries on and re-enables the
        ' form.
        Call NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)

    End Sub

    ''' <summary>
    ''' Model 1 follows ConsultaModelo0 step for step; only the select prefix, suffix, source name
    ''' and format array set it apart.
    ''' </summary>
    Private Sub ConsultaModelo1()

        Dim vSqlCriteria As String
        Dim vCampos As String
        Dim vSqlSelect As String

        ' Same trap as every ConsultaModeloN: nothing here rethrows, so ExecutarConsulta always
        ' gets control back.
        On Error GoTo ErrTrat

        ' Worked case: tbCodCliente holds 42, every other code box is empty or 0, and cbTipo and
        ' cbGrupo show their first item. The joined text is then just the client fragment followed
        ' by 42, the two date fragments, the name fragment and, if tbObs has text, the notes
        ' fragment.
        vSqlCriteria = If(Val(tbCodRegistro5.Text) <> 0, StringResources.GetCachedString(1277052218) & Val(tbCodRegistro5.Text), String.Empty) &
                       If(Val(tbCodConfig.Text) <> 0, StringResources.GetCachedString(1275753974) & Val(tbCodConfig.Text), String.Empty) &
                       If(tbCodProduto.Text <> String.Empty, StringResources.GetCachedString(1275753945) & tbCodProduto.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), String.Empty) &
                       If(Trim(tbCodRegistro6.Text) <> String.Empty, StringResources.GetCachedString(1275753734) & tbCodRegistro6.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), String.Empty) &
                       If(Val(tbCodCliente.Text) <> 0, StringResources.GetCachedString(1275753836) & Val(tbCodCliente.Text), String.Empty) &
                       If(Val(tbCodRegistro3.Text) <> 0, StringResources.GetCachedString(1275753813) & Val(tbCodRegistro3.Text), String.Empty) &
                       If(cbTipo.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1275753149) & Val(cbTipo.Text)) &
                       GetGrupoCriteria() & StringResources.GetCachedString(1275753194) & AppSession.GetDatabase().CDataDB(CStr(dtInicio.Value), True) &
                       StringResources.GetCachedString(1275753168) & AppSession.GetDatabase().CDataDB(CStr(dtFim.Value), True) &
                       StringResources.GetCachedString(1275753022) & AppSession.GetDatabase().CarLike & tbNome.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316) & GetObsCriteria()

        vSqlCriteria = AppSession.GetDatabase().MontaCriteriosSql(vSqlCriteria, True)

        vCampos = FormStateHelpers.JoinCheckedItemNames(lvCampos, True, String.Empty)
        ' Model 1's own prefix and suffix surround the criteria, and the checked field keys still
        ' go last.
        vSqlSelect = StringResources.GetCachedString(1275752715) & vSqlCriteria & StringResources.GetCachedString(1275756496) & vCampos

        If vVisualizar Then

            ' Seven entries, identical to the array Fill gets below; model 1's field list has
            ' three items, and the array does not change with the checks.
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275755651), vSqlSelect, New String() {StringResources.GetCachedString(1276858993), New String("@"c, 13) & StringResources.GetCachedString(1276641638), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276834912), StringResources.GetCachedString(1276679707)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

        Else

            bvListView.Fill(StringResources.GetCachedString(1275755651), vSqlSelect, New String() {StringResources.GetCachedString(1276858993), New String("@"c, 13) & StringResources.GetCachedString(1276641638), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276834912), StringResources.GetCachedString(1276679707)}, True, True, Nothing)

        End If

        Exit Sub

ErrTrat:
        Call NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)

    End Sub

    ''' <summary>
    ''' Model 2 and model 3 pass identical five-entry format arrays; only their prefixes, suffixes
    ''' and source names differ.
    ''' </summary>
    Private Sub ConsultaModelo2()

        Dim vSqlCriteria As String
        Dim vCampos As String
        Dim vSqlSelect As String

        On Error GoTo ErrTrat

        vSqlCriteria = If(Val(tbCodRegistro5.Text) <> 0, StringResources.GetCachedString(1277052218) & Val(tbCodRegistro5.Text), String.Empty) &
                       If(Val(tbCodConfig.Text) <> 0, StringResources.GetCachedString(1275753974) & Val(tbCodConfig.Text), String.Empty) &
                       If(tbCodProduto.Text <> String.Empty, StringResources.GetCachedString(1275753945) & tbCodProduto.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), String.Empty) &
                       If(Trim(tbCodRegistro6.Text) <> String.Empty, StringResources.GetCachedString(1275753734) & tbCodRegistro6.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), String.Empty) &
                       If(Val(tbCodCliente.Text) <> 0, StringResources.GetCachedString(1275753836) & Val(tbCodCliente.Text), String.Empty) &
                       If(Val(tbCodRegistro3.Text) <> 0, StringResources.GetCachedString(1275753813) & Val(tbCodRegistro3.Text), String.Empty) &
                       If(cbTipo.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1275753149) & Val(cbTipo.Text)) &
                       GetGrupoCriteria() & StringResources.GetCachedString(1275753194) & AppSession.GetDatabase().CDataDB(CStr(dtInicio.Value), True) &
                       StringResources.GetCachedString(1275753168) & AppSession.GetDatabase().CDataDB(CStr(dtFim.Value), True) &
                       StringResources.GetCachedString(1275753022) & AppSession.GetDatabase().CarLike & tbNome.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316) & GetObsCriteria()

        vSqlCriteria = AppSession.GetDatabase().MontaCriteriosSql(vSqlCriteria, True)

        vCampos = FormStateHelpers.JoinCheckedItemNames(lvCampos, True, String.Empty)
        ' Model 2's prefix and suffix are its own; its three-item field list supplies the keys at
        ' the end.
        vSqlSelect = StringResources.GetCachedString(1275755770) & vSqlCriteria & StringResources.GetCachedString(1275755185) & vCampos

        If vVisualizar Then

            ' Five entries: two plain entries, one 40-'@' entry, then the two entries that also
            ' close the arrays of models 1, 3 and 4.
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275755114), vSqlSelect, New String() {StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276858993), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276834912), StringResources.GetCachedString(1276679707)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

        Else

            bvListView.Fill(StringResources.GetCachedString(1275755114), vSqlSelect, New String() {StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276858993), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276834912), StringResources.GetCachedString(1276679707)}, True, True, Nothing)

        End If

        Exit Sub

ErrTrat:
        Call NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)

    End Sub

    ''' <summary>
    ''' Model 3's field list differs from model 2's only in its middle item, and its statement uses
    ''' its own prefix, suffix and source name.
    ''' </summary>
    Private Sub ConsultaModelo3()

        Dim vSqlCriteria As String
        Dim vCampos As String
        Dim vSqlSelect As String

        On Error GoTo ErrTrat

        vSqlCriteria = If(Val(tbCodRegistro5.Text) <> 0, StringResources.GetCachedString(1277052218) & Val(tbCodRegistro5.Text), String.Empty) &
                       If(Val(tbCodConfig.Text) <> 0, StringResources.GetCachedString(1275753974) & Val(tbCodConfig.Text), String.Empty) &
                       If(tbCodProduto.Text <> String.Empty, StringResources.GetCachedString(1275753945) & tbCodProduto.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), String.Empty) &
                       If(Trim(tbCodRegistro6.Text) <> String.Empty, StringResources.GetCachedString(1275753734) & tbCodRegistro6.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), String.Empty) &
                       If(Val(tbCodCliente.Text) <> 0, StringResources.GetCachedString(1275753836) & Val(tbCodCliente.Text), String.Empty) &
                       If(Val(tbCodRegistro3.Text) <> 0, StringResources.GetCachedString(1275753813) & Val(tbCodRegistro3.Text), String.Empty) &
                       If(cbTipo.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1275753149) & Val(cbTipo.Text)) &
                       GetGrupoCriteria() & StringResources.GetCachedString(1275753194) & AppSession.GetDatabase().CDataDB(CStr(dtInicio.Value), True) &
                       StringResources.GetCachedString(1275753168) & AppSession.GetDatabase().CDataDB(CStr(dtFim.Value), True) &
                       StringResources.GetCachedString(1275753022) & AppSession.GetDatabase().CarLike & tbNome.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316) & GetObsCriteria()

        vSqlCriteria = AppSession.GetDatabase().MontaCriteriosSql(vSqlCriteria, True)

        vCampos = FormStateHelpers.JoinCheckedItemNames(lvCampos, True, String.Empty)
        ' Model 3's prefix and suffix strings appear in no other model, while the criteria and
        ' field handling match the other models exactly.
        vSqlSelect = StringResources.GetCachedString(1275755093) & vSqlCriteria & StringResources.GetCachedString(1275754504) & vCampos

        If vVisualizar Then

            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275754946), vSqlSelect, New String() {StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276858993), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276834912), StringResources.GetCachedString(1276679707)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

        Else

            bvListView.Fill(StringResources.GetCachedString(1275754946), vSqlSelect, New String() {StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276858993), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276834912), StringResources.GetCachedString(1276679707)}, True, True, Nothing)

        End If

        Exit Sub

ErrTrat:
        Call NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)

    End Sub

    ''' <summary>
    ''' Model 4 builds its statement like the others; its field list shares its middle item with
    ''' models 8 and 9.
    ''' </summary>
    Private Sub ConsultaModelo4()

        Dim vSqlCriteria As String
        Dim vCampos As String
        Dim vSqlSelect As String

        On Error GoTo ErrTrat

        vSqlCriteria = If(Val(tbCodRegistro5.Text) <> 0, StringResources.GetCachedString(1277052218) & Val(tbCodRegistro5.Text), String.Empty) &
                       If(Val(tbCodConfig.Text) <> 0, StringResources.GetCachedString(1275753974) & Val(tbCodConfig.Text), String.Empty) &
                       If(tbCodProduto.Text <> String.Empty, StringResources.GetCachedString(1275753945) & tbCodProduto.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), String.Empty) &
                       If(Trim(tbCodRegistro6.Text) <> String.Empty, StringResources.GetCachedString(1275753734) & tbCodRegistro6.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), String.Empty) &
                       If(Val(tbCodCliente.Text) <> 0, StringResources.GetCachedString(1275753836) & Val(tbCodCliente.Text), String.Empty) &
                       If(Val(tbCodRegistro3.Text) <> 0, StringResources.GetCachedString(1275753813) & Val(tbCodRegistro3.Text), String.Empty) &
                       If(cbTipo.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1275753149) & Val(cbTipo.Text)) &
                       GetGrupoCriteria() & StringResources.GetCachedString(1275753194) & AppSession.GetDatabase().CDataDB(CStr(dtInicio.Value), True) &
                       StringResources.GetCachedString(1275753168) & AppSession.GetDatabase().CDataDB(CStr(dtFim.Value), True) &
                       StringResources.GetCachedString(1275753022) & AppSession.GetDatabase().CarLike & tbNome.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316) & GetObsCriteria()

        vSqlCriteria = AppSession.GetDatabase().MontaCriteriosSql(vSqlCriteria, True)

        vCampos = FormStateHelpers.JoinCheckedItemNames(lvCampos, True, String.Empty)
        vSqlSelect = StringResources.GetCachedString(1275754801) & vSqlCriteria & StringResources.GetCachedString(1275758571) & vCampos

        If vVisualizar Then

            ' Model 4's array starts like model 1's, with a plain entry and then the 13- and
            ' 40-'@' entries, and ends with the same two entries that close model 2's.
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275758456), vSqlSelect, New String() {StringResources.GetCachedString(1276858993), New String("@"c, 13) & StringResources.GetCachedString(1276641638), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276834912), StringResources.GetCachedString(1276679707)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

        Else

            bvListView.Fill(StringResources.GetCachedString(1275758456), vSqlSelect, New String() {StringResources.GetCachedString(1276858993), New String("@"c, 13) & StringResources.GetCachedString(1276641638), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276834912), StringResources.GetCachedString(1276679707)}, True, True, Nothing)

        End If

        Exit Sub

ErrTrat:
        Call NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)

    End Sub

    ''' <summary>
    ''' Model 5's field list is model 1's without its first item, and its format array is model 1's
    ''' without one entry.
    ''' </summary>
    Private Sub ConsultaModelo5()

        Dim vSqlCriteria As String
        Dim vCampos As String
        Dim vSqlSelect As String

        On Error GoTo ErrTrat

        vSqlCriteria = If(Val(tbCodRegistro5.Text) <> 0, StringResources.GetCachedString(1277052218) & Val(tbCodRegistro5.Text), String.Empty) &
                       If(Val(tbCodConfig.Text) <> 0, StringResources.GetCachedString(1275753974) & Val(tbCodConfig.Text), String.Empty) &
                       If(tbCodProduto.Text <> String.Empty, StringResources.GetCachedString(1275753945) & tbCodProduto.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), String.Empty) &
                       If(Trim(tbCodRegistro6.Text) <> String.Empty, StringResources.GetCachedString(1275753734) & tbCodRegistro6.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), String.Empty) &
                       If(Val(tbCodCliente.Text) <> 0, StringResources.GetCachedString(1275753836) & Val(tbCodCliente.Text), String.Empty) &
                       If(Val(tbCodRegistro3.Text) <> 0, StringResources.GetCachedString(1275753813) & Val(tbCodRegistro3.Text), String.Empty) &
                       If(cbTipo.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1275753149) & Val(cbTipo.Text)) &
                       GetGrupoCriteria() & StringResources.GetCachedString(1275753194) & AppSession.GetDatabase().CDataDB(CStr(dtInicio.Value), True) &
                       StringResources.GetCachedString(1275753168) & AppSession.GetDatabase().CDataDB(CStr(dtFim.Value), True) &
                       StringResources.GetCachedString(1275753022) & AppSession.GetDatabase().CarLike & tbNome.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316) & GetObsCriteria()

        vSqlCriteria = AppSession.GetDatabase().MontaCriteriosSql(vSqlCriteria, True)

        vCampos = FormStateHelpers.JoinCheckedItemNames(lvCampos, True, String.Empty)
        vSqlSelect = StringResources.GetCachedString(1275757736) & vSqlCriteria & StringResources.GetCachedString(1275757920) & vCampos

        If vVisualizar Then

            ' Six entries: model 1's array without its next-to-last entry.
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275757304), vSqlSelect, New String() {StringResources.GetCachedString(1276858993), New String("@"c, 13) & StringResources.GetCachedString(1276641638), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276679707)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

        Else

            bvListView.Fill(StringResources.GetCachedString(1275757304), vSqlSelect, New String() {StringResources.GetCachedString(1276858993), New String("@"c, 13) & StringResources.GetCachedString(1276641638), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276679707)}, True, True, Nothing)

        End If

        Exit Sub

ErrTrat:
        Call NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)

    End Sub

    ''' <summary>
    ''' Model 6 keeps model 2's middle field plus the shared closing field.
    ''' </summary>
    Private Sub ConsultaModelo6()

        Dim vSqlCriteria As String
        Dim vCampos As String
        Dim vSqlSelect As String

        On Error GoTo ErrTrat

        vSqlCriteria = If(Val(tbCodRegistro5.Text) <> 0, StringResources.GetCachedString(1277052218) & Val(tbCodRegistro5.Text), String.Empty) &
                       If(Val(tbCodConfig.Text) <> 0, StringResources.GetCachedString(1275753974) & Val(tbCodConfig.Text), String.Empty) &
                       If(tbCodProduto.Text <> String.Empty, StringResources.GetCachedString(1275753945) & tbCodProduto.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), String.Empty) &
                       If(Trim(tbCodRegistro6.Text) <> String.Empty, StringResources.GetCachedString(1275753734) & tbCodRegistro6.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), String.Empty) &
                       If(Val(tbCodCliente.Text) <> 0, StringResources.GetCachedString(1275753836) & Val(tbCodCliente.Text), String.Empty) &
                       If(Val(tbCodRegistro3.Text) <> 0, StringResources.GetCachedString(1275753813) & Val(tbCodRegistro3.Text), String.Empty) &
                       If(cbTipo.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1275753149) & Val(cbTipo.Text)) &
                       GetGrupoCriteria() & StringResources.GetCachedString(1275753194) & AppSession.GetDatabase().CDataDB(CStr(dtInicio.Value), True) &
                       StringResources.GetCachedString(1275753168) & AppSession.GetDatabase().CDataDB(CStr(dtFim.Value), True) &
                       StringResources.GetCachedString(1275753022) & AppSession.GetDatabase().CarLike & tbNome.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316) & GetObsCriteria()

        vSqlCriteria = AppSession.GetDatabase().MontaCriteriosSql(vSqlCriteria, True)

        vCampos = FormStateHelpers.JoinCheckedItemNames(lvCampos, True, String.Empty)
        vSqlSelect = StringResources.GetCachedString(1275757107) & vSqlCriteria & StringResources.GetCachedString(1275756696) & vCampos

        If vVisualizar Then

            ' Models 6 and 7 share this five-entry array, which is model 5's array without the
            ' 13-'@' entry.
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275756573), vSqlSelect, New String() {StringResources.GetCachedString(1276858993), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276679707)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

        Else

            bvListView.Fill(StringResources.GetCachedString(1275756573), vSqlSelect, New String() {StringResources.GetCachedString(1276858993), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276679707)}, True, True, Nothing)

        End If

        Exit Sub

ErrTrat:
        Call NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)

    End Sub

    ''' <summary>
    ''' Model 7 keeps model 3's middle field plus the shared closing field; apart from its prefix,
    ''' suffix and source name it matches model 6.
    ''' </summary>
    Private Sub ConsultaModelo7()

        Dim vSqlCriteria As String
        Dim vCampos As String
        Dim vSqlSelect As String

        On Error GoTo ErrTrat

        vSqlCriteria = If(Val(tbCodRegistro5.Text) <> 0, StringResources.GetCachedString(1277052218) & Val(tbCodRegistro5.Text), String.Empty) &
                       If(Val(tbCodConfig.Text) <> 0, StringResources.GetCachedString(1275753974) & Val(tbCodConfig.Text), String.Empty) &
                       If(tbCodProduto.Text <> String.Empty, StringResources.GetCachedString(1275753945) & tbCodProduto.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), String.Empty) &
                       If(Trim(tbCodRegistro6.Text) <> String.Empty, StringResources.GetCachedString(1275753734) & tbCodRegistro6.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), String.Empty) &
                       If(Val(tbCodCliente.Text) <> 0, StringResources.GetCachedString(1275753836) & Val(tbCodCliente.Text), String.Empty) &
                       If(Val(tbCodRegistro3.Text) <> 0, StringResources.GetCachedString(1275753813) & Val(tbCodRegistro3.Text), String.Empty) &
                       If(cbTipo.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1275753149) & Val(cbTipo.Text)) &
                       GetGrupoCriteria() & StringResources.GetCachedString(1275753194) & AppSession.GetDatabase().CDataDB(CStr(dtInicio.Value), True) &
                       StringResources.GetCachedString(1275753168) & AppSession.GetDatabase().CDataDB(CStr(dtFim.Value), True) &
                       StringResources.GetCachedString(1275753022) & AppSession.GetDatabase().CarLike & tbNome.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316) & GetObsCriteria()

        vSqlCriteria = AppSession.GetDatabase().MontaCriteriosSql(vSqlCriteria, True)

        vCampos = FormStateHelpers.JoinCheckedItemNames(lvCampos, True, String.Empty)
        ' Only the prefix, suffix and source name tie this statement to model 7; the criteria,
        ' field handling and format array are the same as model 6's.
        vSqlSelect = StringResources.GetCachedString(1275756620) & vSqlCriteria & StringResources.GetCachedString(1275760187) & vCampos

        If vVisualizar Then

            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275760572), vSqlSelect, New String() {StringResources.GetCachedString(1276858993), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276679707)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

        Else

            bvListView.Fill(StringResources.GetCachedString(1275760572), vSqlSelect, New String() {StringResources.GetCachedString(1276858993), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276679707)}, True, True, Nothing)

        End If

        Exit Sub

ErrTrat:
        Call NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)

    End Sub

    ''' <summary>
    ''' Model 8 keeps model 4's middle field plus the shared closing field.
    ''' </summary>
    Private Sub ConsultaModelo8()

        Dim vSqlCriteria As String
        Dim vCampos As String
        Dim vSqlSelect As String

        On Error GoTo ErrTrat

        vSqlCriteria = If(Val(tbCodRegistro5.Text) <> 0, StringResources.GetCachedString(1277052218) & Val(tbCodRegistro5.Text), String.Empty) &
                       If(Val(tbCodConfig.Text) <> 0, StringResources.GetCachedString(1275753974) & Val(tbCodConfig.Text), String.Empty) &
                       If(tbCodProduto.Text <> String.Empty, StringResources.GetCachedString(1275753945) & tbCodProduto.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), String.Empty) &
                       If(Trim(tbCodRegistro6.Text) <> String.Empty, StringResources.GetCachedString(1275753734) & tbCodRegistro6.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), String.Empty) &
                       If(Val(tbCodCliente.Text) <> 0, StringResources.GetCachedString(1275753836) & Val(tbCodCliente.Text), String.Empty) &
                       If(Val(tbCodRegistro3.Text) <> 0, StringResources.GetCachedString(1275753813) & Val(tbCodRegistro3.Text), String.Empty) &
                       If(cbTipo.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1275753149) & Val(cbTipo.Text)) &
                       GetGrupoCriteria() & StringResources.GetCachedString(1275753194) & AppSession.GetDatabase().CDataDB(CStr(dtInicio.Value), True) &
                       StringResources.GetCachedString(1275753168) & AppSession.GetDatabase().CDataDB(CStr(dtFim.Value), True) &
                       StringResources.GetCachedString(1275753022) & AppSession.GetDatabase().CarLike & tbNome.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316) & GetObsCriteria()

        vSqlCriteria = AppSession.GetDatabase().MontaCriteriosSql(vSqlCriteria, True)

        vCampos = FormStateHelpers.JoinCheckedItemNames(lvCampos, True, String.Empty)
        vSqlSelect = StringResources.GetCachedString(1275760627) & vSqlCriteria & StringResources.GetCachedString(1275759685) & vCampos

        If vVisualizar Then

            ' Five entries: model 5's array without its leading plain entry, so it starts with the
            ' 13-'@' entry.
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275760106), vSqlSelect, New String() {New String("@"c, 13) & StringResources.GetCachedString(1276641638), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276679707)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

        Else

            bvListView.Fill(StringResources.GetCachedString(1275760106), vSqlSelect, New String() {New String("@"c, 13) & StringResources.GetCachedString(1276641638), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276679707)}, True, True, Nothing)

        End If

        Exit Sub

ErrTrat:
        Call NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)

    End Sub

    ''' <summary>
    ''' Model 9 is the only model whose criteria get one extra fixed fragment before
    ''' MontaCriteriosSql; otherwise it follows the shared pattern.
    ''' </summary>
    Private Sub ConsultaModelo9()

        Dim vSqlCriteria As String
        Dim vCampos As String
        Dim vSqlSelect As String

        On Error GoTo ErrTrat

        vSqlCriteria = If(Val(tbCodRegistro5.Text) <> 0, StringResources.GetCachedString(1277052218) & Val(tbCodRegistro5.Text), String.Empty) &
                       If(Val(tbCodConfig.Text) <> 0, StringResources.GetCachedString(1275753974) & Val(tbCodConfig.Text), String.Empty) &
                       If(tbCodProduto.Text <> String.Empty, StringResources.GetCachedString(1275753945) & tbCodProduto.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), String.Empty) &
                       If(Trim(tbCodRegistro6.Text) <> String.Empty, StringResources.GetCachedString(1275753734) & tbCodRegistro6.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), String.Empty) &
                       If(Val(tbCodCliente.Text) <> 0, StringResources.GetCachedString(1275753836) & Val(tbCodCliente.Text), String.Empty) &
                       If(Val(tbCodRegistro3.Text) <> 0, StringResources.GetCachedString(1275753813) & Val(tbCodRegistro3.Text), String.Empty) &
                       If(cbTipo.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1275753149) & Val(cbTipo.Text)) &
                       GetGrupoCriteria() & StringResources.GetCachedString(1275753194) & AppSession.GetDatabase().CDataDB(CStr(dtInicio.Value), True) &
                       StringResources.GetCachedString(1275753168) & AppSession.GetDatabase().CDataDB(CStr(dtFim.Value), True) &
                       StringResources.GetCachedString(1275753022) & AppSession.GetDatabase().CarLike & tbNome.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316) & GetObsCriteria()

        ' Model 9 is the only one that adds one more fixed fragment before MontaCriteriosSql.
        vSqlCriteria = AppSession.GetDatabase().MontaCriteriosSql(vSqlCriteria & StringResources.GetCachedString(1275760090), True)

        vCampos = FormStateHelpers.JoinCheckedItemNames(lvCampos, True, String.Empty)
        ' The prefix and suffix wrap criteria that already include model 9's extra fragment, so
        ' that fragment sits inside the criteria part of the statement, not after the field keys.
        vSqlSelect = StringResources.GetCachedString(1275759977) & vSqlCriteria & StringResources.GetCachedString(1275759365) & vCampos

        If vVisualizar Then

            ' Model 9's seven entries end in four copies of the same plain entry and include no
            ' BuildPaddedUnitText entry.
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275758730), vSqlSelect, New String() {New String("@"c, 13) & StringResources.GetCachedString(1276641638), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276858993)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

        Else

            bvListView.Fill(StringResources.GetCachedString(1275758730), vSqlSelect, New String() {New String("@"c, 13) & StringResources.GetCachedString(1276641638), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276858993)}, True, True, Nothing)

        End If

        Exit Sub

ErrTrat:
        Call NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)

    End Sub

    ''' <summary>
    ''' Model 10's field list shares no key with models 0 to 9, and it is one of the two models
    ''' whose grid double-click copies columns 0 and 1.
    ''' </summary>
    Private Sub ConsultaModelo10()

        Dim vSqlCriteria As String
        Dim vCampos As String
        Dim vSqlSelect As String

        On Error GoTo ErrTrat

        vSqlCriteria = If(Val(tbCodRegistro5.Text) <> 0, StringResources.GetCachedString(1277052218) & Val(tbCodRegistro5.Text), String.Empty) &
                       If(Val(tbCodConfig.Text) <> 0, StringResources.GetCachedString(1275753974) & Val(tbCodConfig.Text), String.Empty) &
                       If(tbCodProduto.Text <> String.Empty, StringResources.GetCachedString(1275753945) & tbCodProduto.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), String.Empty) &
                       If(Trim(tbCodRegistro6.Text) <> String.Empty, StringResources.GetCachedString(1275753734) & tbCodRegistro6.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), String.Empty) &
                       If(Val(tbCodCliente.Text) <> 0, StringResources.GetCachedString(1275753836) & Val(tbCodCliente.Text), String.Empty) &
                       If(Val(tbCodRegistro3.Text) <> 0, StringResources.GetCachedString(1275753813) & Val(tbCodRegistro3.Text), String.Empty) &
                       If(cbTipo.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1275753149) & Val(cbTipo.Text)) &
                       GetGrupoCriteria() & StringResources.GetCachedString(1275753194) & AppSession.GetDatabase().CDataDB(CStr(dtInicio.Value), True) &
                       StringResources.GetCachedString(1275753168) & AppSession.GetDatabase().CDataDB(CStr(dtFim.Value), True) &
                       StringResources.GetCachedString(1275753022) & AppSession.GetDatabase().CarLike & tbNome.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316) & GetObsCriteria()

        vSqlCriteria = AppSession.GetDatabase().MontaCriteriosSql(vSqlCriteria, True)

        vCampos = FormStateHelpers.JoinCheckedItemNames(lvCampos, True, String.Empty)
        ' Model 10's prefix is its own, and the keys of its six checked items follow the suffix.
        vSqlSelect = StringResources.GetCachedString(1275758968) & vSqlCriteria & StringResources.GetCachedString(1276644595) & vCampos

        If vVisualizar Then

            ' Models 10 and 11 call BuildPaddedUnitText(False, True); the other models call it
            ' with (True, True).
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275762440), vSqlSelect, New String() {StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276858993), New String("@"c, 13) & StringResources.GetCachedString(1276641638), New String("@"c, 24) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276844944), New String("@"c, 50) & StringResources.GetCachedString(1276641638)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

        Else

            ' Seven entries, including the only 24-'@' and 50-'@' entries in this form; keep them
            ' in step with the ConfigureSource array above.
            bvListView.Fill(StringResources.GetCachedString(1275762440), vSqlSelect, New String() {StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276858993), New String("@"c, 13) & StringResources.GetCachedString(1276641638), New String("@"c, 24) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276844944), New String("@"c, 50) & StringResources.GetCachedString(1276641638)}, True, True, Nothing)

        End If

        Exit Sub

ErrTrat:
        Call NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)

    End Sub

    ''' <summary>
    ''' Model 11 is the only model whose grid double-click opens ProductForm.
    ''' </summary>
    Private Sub ConsultaModelo11()

        Dim vSqlCriteria As String
        Dim vCampos As String
        Dim vSqlSelect As String

        On Error GoTo ErrTrat

        vSqlCriteria = If(Val(tbCodRegistro5.Text) <> 0, StringResources.GetCachedString(1277052218) & Val(tbCodRegistro5.Text), String.Empty) &
                       If(Val(tbCodConfig.Text) <> 0, StringResources.GetCachedString(1275753974) & Val(tbCodConfig.Text), String.Empty) &
                       If(tbCodProduto.Text <> String.Empty, StringResources.GetCachedString(1275753945) & tbCodProduto.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), String.Empty) &
                       If(Trim(tbCodRegistro6.Text) <> String.Empty, StringResources.GetCachedString(1275753734) & tbCodRegistro6.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), String.Empty) &
                       If(Val(tbCodCliente.Text) <> 0, StringResources.GetCachedString(1275753836) & Val(tbCodCliente.Text), String.Empty) &
                       If(Val(tbCodRegistro3.Text) <> 0, StringResources.GetCachedString(1275753813) & Val(tbCodRegistro3.Text), String.Empty) &
                       If(cbTipo.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1275753149) & Val(cbTipo.Text)) &
                       GetGrupoCriteria() & StringResources.GetCachedString(1275753194) & AppSession.GetDatabase().CDataDB(CStr(dtInicio.Value), True) &
                       StringResources.GetCachedString(1275753168) & AppSession.GetDatabase().CDataDB(CStr(dtFim.Value), True) &
                       StringResources.GetCachedString(1275753022) & AppSession.GetDatabase().CarLike & tbNome.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316) & GetObsCriteria()

        vSqlCriteria = AppSession.GetDatabase().MontaCriteriosSql(vSqlCriteria, True)

        vCampos = FormStateHelpers.JoinCheckedItemNames(lvCampos, True, String.Empty)
        ' Model 11's prefix and suffix are its own; the keys of its three items follow the suffix.
        vSqlSelect = StringResources.GetCachedString(1275762507) & vSqlCriteria & StringResources.GetCachedString(1275761974) & vCampos

        If vVisualizar Then

            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275761322), vSqlSelect, New String() {New String("@"c, 13) & StringResources.GetCachedString(1276641638), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276844944)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

        Else

            ' Four entries, the shortest array here: model 8's first four entries, with
            ' BuildPaddedUnitText called with False.
            bvListView.Fill(StringResources.GetCachedString(1275761322), vSqlSelect, New String() {New String("@"c, 13) & StringResources.GetCachedString(1276641638), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276844944)}, True, True, Nothing)

        End If

        Exit Sub

ErrTrat:
        ' As in every ConsultaModeloN, the error is shown and the sub ends, so ExecutarConsulta
        ' goes on to re-enable the form.
        Call NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)

    End Sub

#End Region

End Class
