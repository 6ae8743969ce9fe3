' Runs an event query filtered by free text, a date range and checked event types, then shows the
' rows in the form's grid or hands the same SQL to a print preview. Both buttons go through
' VoceEscolheuPesquisar, which records the chosen route in vBoGridOK, may ask for a print mode,
' and calls ConsultasDeEventos to build the SQL and send it on. vFalhaConsulta carries a query
' failure back to the caller so that print output is not finished. Initialize, called from Load,
' must run first because it creates the grid binder the query fills. Double-clicking the grid
' opens a maintenance form.
Imports NORRARA.Visual

Partial Public NotInheritable Class ReportQueryForm5

    ''' <summary>
    ''' True only when the query was started from Visualizar; ConsultasDeEventos then sends the SQL
    ''' to the print preview instead of filling the grid.
    ''' </summary>
    Dim vBoGridOK As Boolean
    Dim vImpressao As ModosImpressao 'Destino impressão (preview, impressora, arquivo)
    ''' <summary>
    ''' Reset to False at the start of each run and set to True only by the error handler in
    ''' ConsultasDeEventos.
    ''' </summary>
    Dim vFalhaConsulta As Boolean 'A consulta falhou nesta execução
    ''' <summary>
    ''' Created only in Initialize, so ConsultasDeEventos depends on Initialize having run.
    ''' </summary>
    Dim vFrConsultas As GridBinder
    ''' <summary>
    ''' Makes later calls to Initialize do nothing unless ForceFromInitAction is True, so the combo
    ''' and binder are not rebuilt.
    ''' </summary>
    Dim vInitialized As Boolean

    ''' <summary>
    ''' Read after a query: when it equals PorValidade on the grid route, the status style goes back
    ''' to Nova.
    ''' </summary>
    Public vConsultaOk As SituacaoConsultas

    Private Sub vComboBoxModeloData_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vComboBoxModeloData.SelectedIndexChanged
        ' Changing the date model empties the event types. Only a model whose text has a Val of 0
        ' adds the two types back, all checked, so by default the query includes both.
        vListViewTiposDeEventos.Items.Clear()
        FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.PorValidade)

        If Val(vComboBoxModeloData.Text) = 0 Then
            vListViewTiposDeEventos.Items.Add("Curso", "Delta.Lnk16x16.NaoStatus", String.Empty)
            vListViewTiposDeEventos.Items.Add("Ocorrência", "Delta.Lnk16x16.NaoStatus", String.Empty)
        End If

        vListViewTiposDeEventos.CheckAll(True)
    End Sub

    Private Sub vBotoesConsultas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles vBotaoConsultar.Click
        VoceEscolheuPesquisar(False)
    End Sub

    Private Sub vBotaoVisualizar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles vBotaoVisualizar.Click
        VoceEscolheuPesquisar(True)
    End Sub

    Private Sub VoceEscolheuPesquisar(PararNoPerguntarImpressao As Boolean)
        '2010x02x21: Incluído destino preview ou impressora.

        'Tira readonly
        vBoGridOK = PararNoPerguntarImpressao
        vFalhaConsulta = False
        ' Disabling the form blocks repeat clicks while the query runs. Both exit paths turn it
        ' back on, including the early return when printing is cancelled.
        Me.Enabled = False

        '-Tipo de Data escolhida por extenso
        If (Val(vComboBoxModeloData.Text)) = 0 Then

            If PararNoPerguntarImpressao Then
                vImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                If vImpressao = ModosImpressao.Todos Then
                    Me.Enabled = True
                    Exit Sub
                End If
            End If

            ConsultasDeEventos()
        End If

        'Recoloca readonly
        Me.Enabled = True

        '2019x05x23:  No modo de teste, maximizando o form, o mesmo sumia por traz do DataTips.
        If Not PararNoPerguntarImpressao And vConsultaOk = SituacaoConsultas.PorValidade Then
            'Para atualizar repetitivamente sobre o form
            FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.Nova)
        End If

        ' Print output is finished only on the preview route and only when the query did not fail.
        If PararNoPerguntarImpressao AndAlso Not vFalhaConsulta Then
            ReportHelper.FinishPrintOutput(vImpressao, True, False, False, String.Empty, False)
        End If

        BringToFront()

        NORRARA.Visual.Forms.Foco(Me, True, True)

    End Sub

    Private Sub ReportQueryForm5_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)
        My.Forms.GerenciadorFW.AdicionaFormLista(Text, Name, False)
        Initialize(False)
    End Sub

    Private Sub ReportQueryForm5_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        My.Forms.GerenciadorFW.AdicionaFormLista(Text, Name, False)
        MyBase.Dispose()
    End Sub

    Public Sub Initialize(Optional ForceFromInitAction As Boolean = False)
        If ForceFromInitAction OrElse Not vInitialized Then
            vComboBoxModeloData.Items.Clear()
            vComboBoxModeloData.Items.Add(My.Resources.PorCurso)
            vComboBoxModeloData.SelectedIndex = 0

            ' The filter box is set up for text input before any query reads it.
            vTextBoxFiltro.Configura(TiposDados.Textos, Nothing, Nothing, 0, False)
            vFrConsultas = New GridBinder
            vFrConsultas.Initialize(vFlexGrid1, False)

            'Isso fica aqui em vez de desenho
            FormStateHelpers.HookFormClosingSave(Me)
            vInitialized = True
        End If
    End Sub

    Private Sub PosicionaCurso(LastRow As Integer, LastCol As Integer) Handles vFlexGrid1.DblClick
        ' Errors while opening or filling the maintenance form are ignored.
        On Error Resume Next

        ' A negative row opens the form without a code. The code itself is read from the grid's
        ' current Row, not from LastRow.
        If LastRow < 0 Then
            FormStateHelpers.ShowOrActivateForm(My.Forms.RecordMaintenanceForm7, False, False, True, True, StringResources.GetCachedString(1276646824), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
        Else
            Select Case Val(vComboBoxModeloData.Text)
                Case 0
                    If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordMaintenanceForm7, False, False, True, True, StringResources.GetCachedString(1276646824), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
                        ' The code is taken from column 0, and only when ShowOrActivateForm
                        ' returns True.
                        My.Forms.RecordMaintenanceForm7.vTextBoxCodigo.Text = vFlexGrid1.TextMatrix(vFlexGrid1.Row, 0)
                    End If
                Case Else
                    FormStateHelpers.ShowOrActivateForm(My.Forms.RecordMaintenanceForm7, False, False, True, True, StringResources.GetCachedString(1276646824), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
            End Select
        End If

        On Error GoTo 0
    End Sub

    Private Sub ConsultasDeEventos()
        On Error GoTo TrataErro

        Dim pFiltro As String

        'Filtros
        pFiltro = If(Trim(vTextBoxFiltro.Text) = String.Empty, String.Empty, _
                  StringResources.GetCachedString(1277065489) & AppSession.GetDatabase().CarLike & Replace(vTextBoxFiltro.Text, "'", "''") & AppSession.GetDatabase().CarLike & _
                  " AND ") & _
                  "d.Hora BETWEEN " & AppSession.GetDatabase().CDataDB(CStr(vDateTimePickerDataInicial.Value), True) & _
                  " AND " & _
                  AppSession.GetDatabase().CDataDB(CStr(vDateTimePickerDataFinal.Value), True)

        pFiltro = AppSession.GetDatabase().MontaCriteriosSql(pFiltro, True)

        Dim pLstItens As NORRARA.Visual.ListView = vListViewTiposDeEventos
        Dim pCriteriosItens As String = FormStateHelpers.JoinCheckedItemNames(pLstItens, True, String.Empty)
        vListViewTiposDeEventos = pLstItens '-Retorna dereferenciada


        Dim pSqlCons As String = ""
        ' Resource fragments are joined in a fixed order: the date-hour part, the filter, the
        ' column part, then the checked item names.
        pSqlCons = My.Resources.DtHora1 & pFiltro & My.Resources.Coluna3 & pCriteriosItens

        If vBoGridOK Then
            My.Forms.PrintPreviewForm.ConfigureSource(My.Resources.Data, pSqlCons, _
                   New String() {New String("@"c, 20) & My.Resources.CampoDeBusca, My.Resources.ResumoDoEvento}, String.Empty, -1, _
                   False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            ' The first column name is 20 '@' characters followed by CampoDeBusca, the same list
            ' the preview route passes.
            Dim vCampos() As String = {New String("@"c, 20) & My.Resources.CampoDeBusca, My.Resources.ResumoDoEvento}

            vFrConsultas.Fill(My.Resources.Data, pSqlCons, vCampos, True, True, Nothing)
        End If


        Exit Sub

TrataErro:
        ' The flag tells VoceEscolheuPesquisar to skip FinishPrintOutput. The error is then shown
        ' to the user.
        vFalhaConsulta = True
        Dim norraraException As Exception = Err.GetException()
        NORRARA.Geral.ExibeErros(norraraException, String.Empty)
    End Sub


End Class
