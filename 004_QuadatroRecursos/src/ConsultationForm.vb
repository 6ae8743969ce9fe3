' Lets the user search records either by description or by the info column, and either show the
' results in the flxConsulta grid or send them to print preview. Initialize fills the mode combo
' and binds a GridBinder to the grid. The combo's change handler rebuilds the checked attribute
' list that later becomes the query's trailing column list. Both search buttons go through
' bRodaPesquisa, which sets pblnConsultaBasica; each Consulta_ routine reads that flag to choose
' between PrintPreviewForm and the grid. Double-clicking a grid row copies its first two cells
' into RecordMaintenanceForm4.
Imports NORRARA.Visual

Partial Public NotInheritable Class ConsultationForm
    ''' <summary>
    ''' Print mode returned by SelectPrintMode, kept so FinishPrintOutput receives the same value
    ''' after the query runs.
    ''' </summary>
    Private ilxEstado As ModosImpressao
    ''' <summary>
    ''' True routes the query to PrintPreviewForm.ConfigureSource and False routes it to the grid,
    ''' since bRodaPesquisa copies its print argument here.
    ''' </summary>
    Private pblnConsultaBasica As Boolean
    Private pobjConsCasProcessuais As GridBinder
    ''' <summary>
    ''' After a search without printing, the status style changes to Finalizada only while this
    ''' still equals Iniciada.
    ''' </summary>
    Public vConsultaOk As SituacaoConsultas

    ''' <summary>
    ''' Each mode change rebuilds the attribute rows and resets the status style to Iniciada, so an
    ''' earlier Finalizada look does not carry over to the new mode.
    ''' </summary>
    Private Sub cboSituacao_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSituacao.SelectedIndexChanged
        Me.lvwAtrib.Items.Clear()
        FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.Iniciada)
        ' Both captions added by Initialize begin with a letter, so Val returns 0 for either one;
        ' both branches add the same two rows.
        Select Case Val(Me.cboSituacao.Text)
            Case 0
                Me.lvwAtrib.Items.Add(StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276778758), "")
                Me.lvwAtrib.Items.Add(StringResources.GetCachedString(1276650351), "Está contido", "")
            Case 1
                Me.lvwAtrib.Items.Add(StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276778758), "")
                Me.lvwAtrib.Items.Add(StringResources.GetCachedString(1276650351), "Está contido", "")
        End Select
        ' The rows start checked, so JoinCheckedItemNames includes all of them unless the user
        ' clears some.
        Me.lvwAtrib.CheckAll(True)
    End Sub

    ' Roda a pesquisa
    Private Sub btnSituacao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSituacao.Click
        bRodaPesquisa(False)
    End Sub
    Private Sub btnVisualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVisualizar.Click
        bRodaPesquisa(True)
    End Sub

    ''' <summary>
    ''' The form is disabled for the whole search and re-enabled on every exit path, including when
    ''' the print dialog returns -1.
    ''' </summary>
    Private Sub bRodaPesquisa(ByVal boImprimir As Boolean)
        pblnConsultaBasica = boImprimir
        Me.Enabled = False
        ' SelectedIndex follows the order in which Initialize added the items: 0 searches by
        ' description (Consulta_Lista) and 1 searches by info (Consulta_Info).
        Select Case Me.cboSituacao.SelectedIndex
            Case 0
                If boImprimir Then
                    ilxEstado = ReportHelper.SelectPrintMode(True, True, Nothing, "", False, False)
                    If ilxEstado = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                Consulta_Lista()
            Case 1
                If boImprimir Then
                    ilxEstado = ReportHelper.SelectPrintMode(True, True, Nothing, "", False, False)
                    If ilxEstado = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                Consulta_Info()
        End Select
        Me.Enabled = True
        If Not boImprimir And vConsultaOk = SituacaoConsultas.Iniciada Then
            FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.Finalizada)
        End If
        ' The output is finished only after the selected Consulta_ routine has handed its query to
        ' PrintPreviewForm.
        If boImprimir Then ReportHelper.FinishPrintOutput(ilxEstado, True, False, False, "", False)
        Me.BringToFront()
        NORRARA.Visual.Forms.Foco(Me, True, True)
    End Sub

    Private Sub Formulario_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Icon = ResourceLoader.LoadIcon("Etapa.ico", 0)
        ' Called with the same arguments when the form closes.
        My.Forms.MainForm.Like_Criar(Me.Text, Me.Name, False)
        Initialize()
    End Sub
    Private Sub Formulario_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        My.Forms.MainForm.Like_Criar(Me.Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    ' Inicializações e outras rotinas a serem executadas no carregamento do formulário
    Dim bln_init As Boolean
    ''' <summary>
    ''' Runs once per form instance because of bln_init; passing blnRedefine = True rebuilds the
    ''' combo, the grid binder and the closing hook.
    ''' </summary>
    Public Sub Initialize(Optional ByVal blnRedefine As Boolean = False)
        If blnRedefine = True OrElse bln_init = False Then

            Me.cboSituacao.Items.Clear()
            Me.cboSituacao.Items.Add("Por nome")
            Me.cboSituacao.Items.Add("Por informações")
            ' Setting the index raises SelectedIndexChanged, which fills lvwAtrib before any
            ' search can run.
            Me.cboSituacao.SelectedIndex = 0

            ' inicializa o objeto de montagem das consultas básicas
            pobjConsCasProcessuais = New GridBinder
            ' Creating a new binder discards results bound by an earlier one.
            pobjConsCasProcessuais.Initialize(Me.flxConsulta, False)

            FormStateHelpers.HookFormClosingSave(Me)

            bln_init = True
        End If
    End Sub

    Private Sub ResultadoConsultas(ByVal Lin As Integer, ByVal Col As Integer) Handles flxConsulta.DblClick
        ' Any error while opening or filling the maintenance form is ignored, so a failed copy
        ' leaves its fields unchanged without a message.
        On Error Resume Next

        ' A negative row only opens the maintenance form. Otherwise the values come from the
        ' grid's current Row, not from Lin.
        If Lin < 0 Then
            FormStateHelpers.ShowOrActivateForm(My.Forms.RecordMaintenanceForm4, False, False, True, True, StringResources.GetCachedString(1276646599), DialogMode.Normal, DialogResult.None)
        Else
            Select Case Val(Me.cboSituacao.Text())
                ' Val of either combo caption is 0, so this branch runs, and the cells are copied
                ' only when ShowOrActivateForm returns True.
                Case 0, 1
                    If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordMaintenanceForm4, False, False, True, True, StringResources.GetCachedString(1276646599), DialogMode.Normal, DialogResult.None) Then
                        ' Aplica o resultado
                        My.Forms.RecordMaintenanceForm4.txtDesc.Text = Me.flxConsulta.TextMatrix(Me.flxConsulta.Row, 0)
                        My.Forms.RecordMaintenanceForm4.txtID.Text = Me.flxConsulta.TextMatrix(Me.flxConsulta.Row, 1)
                    End If
                Case Else
                    FormStateHelpers.ShowOrActivateForm(My.Forms.RecordMaintenanceForm4, False, False, True, True, StringResources.GetCachedString(1276646599), DialogMode.Normal, DialogResult.None)
            End Select
        End If
        On Error GoTo 0
    End Sub

    Private Sub Consulta_Lista()
        Dim strCriterios As String
        Dim strTodasAsInfos, strQueryColumns() As String

        ' Single quotes are doubled before the text is wrapped in the CarLike markers. For
        ' example, O'Brien becomes O''Brien. Empty text gives no criterion.
        strCriterios = If(Me.txtPesquisa.Text <> "", "(Descricao " & AppSession.GetDatabase().CarLike & Replace(Me.txtPesquisa.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), "")

        strCriterios = AppSession.GetDatabase().MontaCriteriosSql(strCriterios, True)
        strTodasAsInfos = FormStateHelpers.JoinCheckedItemNames(Me.lvwAtrib, True, "")
        ' The checked attribute names are appended after the ORDER BY clause, so their format must
        ' fit there.
        Dim strQuery As String = StringResources.GetCachedString(1276174276) & strCriterios & " Order By tc_descricao " & strTodasAsInfos
        ' These nine captions are passed in order with the query, so they must stay aligned with
        ' the query's result columns.
        strQueryColumns = New String() {"Descrição", "Informações", _
                                        New String("@"c, 39) & StringResources.GetCachedString(1276641638), _
                                        StringResources.GetCachedString(1276680308), StringResources.GetCachedString(1276845376), StringResources.GetCachedString(1276173388), _
                                        New String("@"c, 21) & StringResources.GetCachedString(1276641638), _
                                        StringResources.GetCachedString(1276827914), StringResources.GetCachedString(1276827914)}
        'Procura os tipos de caso ====================================================
        If pblnConsultaBasica = True Then
            My.Forms.PrintPreviewForm.ConfigureSource("tg_TipoCasoProcessual", strQuery, strQueryColumns, "", -1, False, False, True, 0, -1, Nothing, "", "")
        Else
            Call pobjConsCasProcessuais.Fill("tg_TipoCasoProcessual", strQuery, strQueryColumns, True, True, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Same flow as Consulta_Lista, but it filters on iginfo2 and can add party columns depending
    ''' on the feature flags.
    ''' </summary>
    Private Sub Consulta_Info()
        Dim strCriterios, strTodasAsInfos As String
        Dim strTabela, strQueryColumns() As String
        'Analise as infos
        strCriterios = If(Me.txtPesquisa.Text <> "", "(iginfo2 " & AppSession.GetDatabase().CarLike & Replace(Me.txtPesquisa.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), "")
        strTodasAsInfos = FormStateHelpers.JoinCheckedItemNames(Me.lvwAtrib, True, "")

        Dim strTipoCaso, strPartes As String, strPoloAtivo, strPoloPassivo As String
        strTipoCaso = "td_TipoCasoProcessual"
        strPartes = ""
        ' Each flag that is set adds a party column to the select and to strPartes. With both set,
        ' strPartes becomes the two names joined by ", ".
        If AppSession.Session.FeatureFlags.Exists(True, False) Then
            strPoloAtivo = "Polo Ativo"
            strTipoCaso = strTipoCaso & StringResources.GetCachedString(1276644857) & strPoloAtivo & StringResources.GetCachedString(1276173225)
            strPartes = strPartes & strPoloAtivo & StringResources.GetCachedString(1276173190)
        End If
        If AppSession.Session.FeatureFlags.Existe() Then
            strPoloPassivo = "Polo Passivo"
            strTipoCaso = strTipoCaso & StringResources.GetCachedString(1276644857) & strPoloPassivo & StringResources.GetCachedString(1276172445)
            strPartes = strPartes & If(strPartes.Length = 0, "", ", ") & strPoloPassivo & StringResources.GetCachedString(1276173190)
        End If
        ' When any party column was added, rows with an empty value in every one of those columns
        ' are excluded through Coalesce.
        If strPartes.Length > 0 Then strCriterios = strCriterios & " And (Coalesce(" & strPartes & ", '') <> '')"

        strCriterios = AppSession.GetDatabase().MontaCriteriosSql(strCriterios, True)
        strTipoCaso = strTipoCaso & StringResources.GetCachedString(1276172539) & strCriterios & " Order By tc_descricao " & strTodasAsInfos

        strTabela = StringResources.GetCachedString(1276172489)
        ' Six captions are passed in order, matching the columns this query returns.
        strQueryColumns = New String() {"Descrição", "Informações", _
                                     New String("@"c, 40) & StringResources.GetCachedString(1276641638), _
                                        StringResources.GetCachedString(1276680308), StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276858993)}

        'Procura as informações ==================================================== 
        If pblnConsultaBasica = True Then
            My.Forms.PrintPreviewForm.ConfigureSource(strTabela, strTipoCaso, strQueryColumns, "", -1, False, False, True, 0, -1, Nothing, "", "")
        Else
            Call pobjConsCasProcessuais.Fill(strTabela, strTipoCaso, strQueryColumns, True, True, Nothing)
        End If
    End Sub
End Class
