' Search form that filters records by a modification date range, an optional text fragment and an
' optional numeric code, then shows the matches in a grid or sends them to print preview.
' Initialize sets defaults once, and the filter combo fills the checklist whose checked items
' become the ORDER BY columns. Consultar decides grid or preview through vModosImp and then calls
' GerarSQL to build and dispatch the query. Double-clicking a grid row opens another form
' preloaded with that row's code.
Imports NORRARA.Visual.Forms

Public Class PesquisaForm

    ''' <summary>
    ''' Guards Initialize so defaults are applied only once unless a forced reset is requested.
    ''' </summary>
    Dim vFormInicializado As Boolean
    Dim vRelListView As GridBinder
    ''' <summary>
    ''' Read by Consultar to decide whether a finished grid query switches the status style to
    ''' SemParametros.
    ''' </summary>
    Public vConsultaOk As NORRARA.Visual.SituacaoConsultas
    ''' <summary>
    ''' Set by Consultar before GerarSQL runs; True sends the query to print preview, False to the
    ''' grid.
    ''' </summary>
    Dim vModosImp As Boolean
    ''' <summary>
    ''' Print mode picked in Consultar and reused by FinishPrintOutput after the query is built.
    ''' </summary>
    Private ModosImpressao1 As NORRARA.Visual.ModosImpressao

    Private Sub ComboFiltro_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboFiltro.SelectedIndexChanged
        ListaConsultas.Items.Clear()
        ' Any filter change marks the form as having unapplied parameters.
        FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.ComParametros)
        If Val(ComboFiltro.Text) = 0 Then
            ListaConsultas.Items.Add(StringResources.GetCachedString(1276825754), StringResources.GetCachedString(1276823479), String.Empty)
            ListaConsultas.Items.Add(StringResources.GetCachedString(1276825846), StringResources.GetCachedString(1276823117), String.Empty)
            ListaConsultas.Items.Add(StringResources.GetCachedString(1276825811), StringResources.GetCachedString(1276825645), String.Empty)
            ListaConsultas.Items.Add(StringResources.GetCachedString(1276825610), StringResources.GetCachedString(1276819533), String.Empty)
        End If
        ListaConsultas.CheckAll(True)
    End Sub

    Private Sub BotaoConsultar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BotaoConsultar.Click
        Consultar(False)
    End Sub

    Private Sub BotaoVisualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BotaoVisualizar.Click
        Consultar(True)
    End Sub

    ''' <summary>
    ''' The form is disabled while the query runs; cancelling the print mode re-enables it and exits
    ''' before any SQL is built.
    ''' </summary>
    Private Sub Consultar(ByVal vVisualizar As Boolean)

        vModosImp = vVisualizar
        Me.Enabled = False
        If Val(ComboFiltro.Text) = 0 Then
            If vVisualizar Then
                ModosImpressao1 = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                If ModosImpressao1 = NORRARA.Visual.ModosImpressao.Cancelar Then
                    Me.Enabled = True
                    Exit Sub
                End If
            End If
            GerarSQL()
        End If
        Me.Enabled = True
        ' Only a grid query clears the pending-parameters style; preview leaves it unchanged.
        If Not vVisualizar And vConsultaOk = NORRARA.Visual.SituacaoConsultas.ComParametros Then FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.SemParametros)
        If vVisualizar Then ReportHelper.FinishPrintOutput(ModosImpressao1, True, False, False, String.Empty, False)
        Me.BringToFront()
        Foco(Me, True, True)
    End Sub

    Private Sub PesquisaForm_Load(ByVal sender As System.Object, ByVal e As EventArgs) Handles Me.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)
        My.Forms.MainForm.LogEventosVisuais(Me.Text, Me.Name, False)
        Call Initialize()
    End Sub

    Private Sub PesquisaForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        My.Forms.MainForm.LogEventosVisuais(Me.Text, Me.Name, False)
        ' Disposes the form on close, so the next use of My.Forms.PesquisaForm gets a new
        ' instance.
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Passing True resets dates, filter combo, code field and grid binder even if they were
    ''' already set up.
    ''' </summary>
    Public Overloads Sub Initialize(Optional ByVal vLimpezaObrigatoria As Boolean = False)

        If vLimpezaObrigatoria OrElse Not vFormInicializado Then
            ' A very early start date plus today as the end makes the default range cover all past
            ' changes.
            DataInicial.Value = New Date(1753, 1, 1)
            DataFinal.Value = Today
            ComboFiltro.Items.Clear()
            ComboFiltro.Items.Add("Todos os Canais")
            ComboFiltro.SelectedIndex = 0
            CampoCodigo.Configura(NORRARA.Visual.TiposDados.Numerico, BotaoPesqRapida, LinkPesquisa, 0, False)
            vRelListView = New GridBinder
            vRelListView.Initialize(GradeResultados, False)
            FormStateHelpers.HookFormClosingSave(Me)
            vFormInicializado = True
        End If
    End Sub

    Private Sub GerarSQL()
        ' Any failure while building or running the query is shown through ExibeErros instead of
        ' propagating.
        On Error GoTo Trata_Erro

        Dim sqlWhere, sqlWhereAgenda, sqlCampos As String
        sqlCampos = "CanaisTV"
        sqlWhereAgenda = ""

        If Not CampoPesquisa.Text = String.Empty Then
            ' Single quotes are doubled so the text stays inside the literal, e.g. O'Neil becomes
            ' O''Neil; CarLike goes on both sides of the term.
            sqlWhereAgenda = sqlWhereAgenda & " and Agenda.InformeAgenda like '%" & AppSession.GetDatabase().CarLike & Replace(CampoPesquisa.Text, "'", "''") & AppSession.GetDatabase().CarLike & "' "
        End If

        ' A code of 0 or non-numeric text (Val gives 0) adds no code filter.
        If Not Val(CampoCodigo.Text) = 0 Then
            sqlWhereAgenda = sqlWhereAgenda & " and Agenda.BancoDadosTV= " & Val(CampoCodigo.Text)
        End If

        ' Both date bounds are inclusive and converted to the database's literal format by
        ' CDataDB.
        sqlWhere = "((Agenda.DataAlteracao >= " & AppSession.GetDatabase().CDataDB(CStr(DataInicial.Value), True) _
                       & " And Agenda.DataAlteracao <= " & AppSession.GetDatabase().CDataDB(CStr(DataFinal.Value), True) & "))" & sqlWhereAgenda
        sqlWhere = AppSession.GetDatabase().MontaCriteriosSql(sqlWhere, True)

        ' An empty result means nothing is checked, so the ORDER BY clause is left out.
        Dim sqlOrderBy As String = FormStateHelpers.JoinCheckedItemNames(ListaConsultas, True, String.Empty)

        Dim sqlCmdRapido As String

        sqlCmdRapido = "SELECT " & sqlCampos & sqlWhere & If(sqlOrderBy <> String.Empty, " ORDER BY " & sqlOrderBy, String.Empty)

        ' Both branches get the same title and column spec; only the destination differs.
        If vModosImp Then
            Call My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276829376), sqlCmdRapido,
            New String() {"InformeAgenda", "CanaisTV", New String("@"c, 40) & "", "CanaisTV", New String("@"c, 40) & ""},
            String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            Call vRelListView.Fill(StringResources.GetCachedString(1276829376), CStr(sqlCmdRapido),
            New String() {"InformeAgenda", "CanaisTV", New String("@"c, 40) & "", "CanaisTV", New String("@"c, 40) & ""}, True, True, Nothing)
        End If

        Exit Sub
Trata_Erro:
        NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)

    End Sub

    Public Sub AbrirSelecaoLink(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkPesquisa.LinkClicked

        ' The current code is copied only if the editor form was actually shown or activated.
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.Normal, DialogResult.None) Then
            My.Forms.RecordEditorForm5.RecordCodeBox.Text = CampoCodigo.Text
        End If

    End Sub

    Private Sub CampoCodigo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CampoCodigo.TextChanged
        ' Runs a lookup on every keystroke; non-numeric text is queried as code 0.
        DescricaoItem.Text = AppSession.GetDatabase().TBLerCampoTabela("CanaisTV", "Descricao", "Padrao=1 and CodigoCanaisTV=" & Val(CampoCodigo.Text), False)
    End Sub

    Private Sub GradeResultados_DblClick(ByVal Row As Integer, ByVal Col As Integer) Handles GradeResultados.DblClick
        ' Errors while opening the target form are ignored silently.
        On Error Resume Next
        ' A negative row opens the form with no code loaded.
        If Row < 0 Then
            FormStateHelpers.ShowOrActivateForm(My.Forms.CertificadoFundoForm, False, False, True, True, StringResources.GetCachedString(1276645762), DialogMode.Normal, DialogResult.None)
        Else
            Select Case Val(ComboFiltro.Text)
                Case 0
                    If FormStateHelpers.ShowOrActivateForm(My.Forms.CertificadoFundoForm, False, False, True, True, StringResources.GetCachedString(1276645762), DialogMode.Normal, DialogResult.None) Then
                        ' Column 0 of the current row is passed as the record code to load.
                        My.Forms.CertificadoFundoForm.RecordCodeBox.Text = GradeResultados.TextMatrix(GradeResultados.Row, 0)
                    End If
                Case Else
                    FormStateHelpers.ShowOrActivateForm(My.Forms.CertificadoFundoForm, False, False, True, True, StringResources.GetCachedString(1276645762), DialogMode.Normal, DialogResult.None)
            End Select
        End If
        On Error GoTo 0
    End Sub

End Class
