' Lists or prints exam requests from one SQL query built from the insurer combo, the patient-name
' filter and the checked items in ResultList. Changing the combo refills ResultList and marks the
' query as not run. The query button calls Report(False), which fills DetailGrid through the
' GridBinder; the print button calls Report(True), which asks for an output mode, hands the SQL to
' the print preview form and finishes the output. Initialize creates that binder, so it must run
' before a listing; Load calls it once. Double-clicking the grid opens the record form.
Imports NORRARA.Visual

Partial Public NotInheritable Class QueryPrintForm
    Inherits Form

    Private bLoaded As Boolean
    ''' <summary>
    ''' Created in Initialize and used by ExecutarConsulta only when listing to the grid.
    ''' </summary>
    Private oCrittersArranje As GridBinder
    Private nTipoSaida As ModosImpressao
    ''' <summary>
    ''' Copied from the Report argument so ExecutarConsulta, which takes no parameters, can choose
    ''' between printing and grid filling.
    ''' </summary>
    Private bPressioneiImprimir As Boolean
    ''' <summary>
    ''' Report compares it with ST_CONSULTANAOOK after a listing to decide whether to restyle the
    ''' form as ST_NAOCONSULTADA.
    ''' </summary>
    Public vConsultaOk As SituacaoConsultas

    Private Sub Consulta(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboConvenio.SelectedIndexChanged
        ' The list is cleared first so criteria from a previous selection never remain.
        ResultList.Items.Clear()

        FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.ST_CONSULTANAOOK)

        ' Todos os convênios
        If Val(cboConvenio.Text) = 0 Then
            ResultList.Items.Add("Considerando todos os convênios", "Todos", String.Empty)
            ResultList.Items.Add("Paciente", "Paciente:", String.Empty)
            ResultList.Items.Add("Período", "Período", String.Empty)
            ResultList.Items.Add("Tipo de Saída", "entre TipoSaida", String.Empty)

        End If

        ' Checking every item makes JoinCheckedItemNames include all criteria unless the user
        ' unchecks some.
        ResultList.CheckAll(True)

    End Sub

    Private Sub Listar(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QueryButton.Click
        Report(False)
    End Sub

    Private Sub Imprimir(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConvenio.Click
        Report(True)
    End Sub

    Private Sub Report(ByVal bPreview As Boolean)
        bPressioneiImprimir = bPreview
        ' The form stays disabled while querying; every exit path below re-enables it, including
        ' the early exit on a cancelled print mode.
        Me.Enabled = False

        ' Não tenho detalhamento para tipo de saída
        If Val(cboConvenio.Text) = 0 Then

            If bPreview = True Then
                ' Escolha do Tipo de Saída
                nTipoSaida = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)

                ' A mode of -1 ends Report without querying or printing.
                If nTipoSaida = -1 Then
                    Me.Enabled = True
                    Exit Sub
                End If

            End If

            ' Consultar
            ExecutarConsulta()

        End If

        Me.Enabled = True
        ' This applies only to a listing; printing leaves the status style unchanged.
        If bPreview = False And vConsultaOk = SituacaoConsultas.ST_CONSULTANAOOK Then
            FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.ST_NAOCONSULTADA)
        End If

        If bPreview = True Then
            ' Apresentar
            ReportHelper.FinishPrintOutput(nTipoSaida, True, False, False, String.Empty, False)
        End If

        Me.BringToFront() ' Para voltar o form para a frente
        NORRARA.Visual.Forms.Foco(Me, True, True)

    End Sub

    Private Sub QueryPrintForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Load and FormClosed make the same AdicionaMDI call with this form's Text and Name.
        Icon = ResourceLoader.LoadIcon("SERVICODEPARTAMENTO", 0)

        AppHost.AppSession.MainWindow.AdicionaMDI(Me.Text, Me.Name, False)

        Initialize()
    End Sub

    Private Sub FormFechar(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        AppHost.AppSession.MainWindow.AdicionaMDI(Me.Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    Public Sub Initialize(Optional ByVal blnUpdateForce As Boolean = False)
        ' Passing True skips the bLoaded guard, so the combo and the binder are rebuilt.
        If blnUpdateForce = False Then
            If Me.bLoaded = True Then
                Exit Sub
            End If
        End If

        cboConvenio.Items.Clear()
        cboConvenio.Items.Add("Todos os convênios")
        ' Setting the index after Clear raises SelectedIndexChanged, so Consulta fills ResultList
        ' here.
        cboConvenio.SelectedIndex = 0

        ' Critérios de Listagens do Exame
        oCrittersArranje = New GridBinder
        ' A new binder replaces any earlier one on a forced reinitialisation.
        oCrittersArranje.Initialize(DetailGrid, False)

        ' Foi CARREGADO
        FormStateHelpers.HookFormClosingSave(Me)
        Me.bLoaded = True

    End Sub

    Private Sub SelecionaRegistroFocado(ByVal nTecla As Integer, ByVal nAtualRegistro As Integer) Handles DetailGrid.DblClick
        ' Errors in opening the form or copying the code are ignored until On Error GoTo 0.
        On Error Resume Next
        If nTecla < 0 Then

            FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordForm, False, False, True, True, "Pedido", 0, DialogResult.None)

        Else
            Select Case Val(cboConvenio.Text)

                Case 0
                    If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordForm, False, False, True, True, "Pedido", 0, DialogResult.None) Then
                        ' Column 0 holds CodigoPedido, the first column of the query, so the
                        ' record form receives the request code of the current row.
                        AppHost.AppSession.RecordForm.GetCodeBox.Text = DetailGrid.TextMatrix(DetailGrid.Row, 0)
                    End If

                Case Else
                    FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordForm, False, False, True, True, "Pedido", 0, DialogResult.None)

            End Select
        End If

        On Error GoTo 0

    End Sub

    Private Sub ExecutarConsulta()

        ' Single quotes are doubled and CarLike is placed on both sides; for example, O'Neil
        ' becomes O''Neil between two CarLike values. An empty box adds no name condition.
        Dim mvarCriterio As String = If(FilterText.Text <> String.Empty, " And (Pac.Nome Like '" & AppSession.GetDatabase().CarLike & FilterText.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & "')", String.Empty)

        mvarCriterio = _
          AppSession.GetDatabase().MontaCriteriosSql(mvarCriterio, True)

        ' Joins the names of the checked ResultList items; the result is appended after the filter
        ' criteria.
        Dim mvarCriteriosMarcados As String = FormStateHelpers.JoinCheckedItemNames(ResultList, True, String.Empty)

        ' The base SELECT with its aggregates and joins is followed by the filter criteria on a
        ' new line and then the checked item names on another line.
        Dim mvarSQLarranje As String = _
     "Select My.Codigo as CodigoPedido," & _
     "DataEmissao = Min(My.DataEmissao)" & _
     "," & _
     "Max(Pac.Nome) as Nome," & _
     "Codigo = Max(ref.codigo)," & _
     "Descricao = Max(ref.Descricao)," & _
     "Responsavel = ISNULL(Max(pf.Nome), MAx(pfx.Nome)), " & _
     "Exames = Convert(varchar(max), ''), " & _
     "ConvenioDOR = ConPac.Nome" & _
     " " & _
     "From  Med00 My (Nolock) " & _
     "Left Join Atd00 At (Nolock) On (At.Codigo = My.CodigoAtendimento) " & _
     "Join CadPac Pac (Nolock) On (Pac.Codigo = At.CodigoCliente) " & _
     "Left Join CadCon ConPac (Nolock) on (At.bCodigoConvenio = ConPac.Codigo)" & _
     "Join Dep00 Si (Nolock) on (At.CodigoDestino = Si.Codigo and Si.Grupo = 3)" & _
     "Join Dep00 Sp (Nolock) on (Sp.Codigo = Si.CodigoSi) " & _
     "Join CadRef ref (Nolock) On (ref.Codigo = Sp.CodigoHospital) " & _
     "Left Join Pag Pg (Nolock) On (Pg.Codigo = At.CodigoConta) " & _
     "Left Join Atp00 Atp (Nolock) On (Atp.CodigoAtendimento = At.Codigo and Atp.tPlano = '1' and Atp.bTipo = 'M')" & _
     "Left Join CadPF PF (Nolock) On (pf.Codigo = Atp.bMedico)" & _
     "Left Join CadPF Pfx (Nolock) On (pfx.Codigo = My.CodigoMedicoAutorizador)" & _
     vbNewLine & _
     mvarCriterio & _
     vbNewLine & _
     mvarCriteriosMarcados

        ' True only when the print button started Report; the SQL then goes to the preview form
        ' instead of the grid.
        If bPressioneiImprimir = True Then
            AppHost.AppSession.PrintPreviewForm.ConfigureSource("Pedidos de Exames", mvarSQLarranje, _
              New String() _
               {"", _
                New String("@"c, 40) & ":Estoque por Paciente", _
                "", _
                ""}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            ' The same SQL and title fill DetailGrid when listing.
            oCrittersArranje.Fill("Pedidos de Exames", mvarSQLarranje, _
              New String() _
              {"Estoque", _
               New String("@"c, 40) & ":Estoque por Paciente", _
               "", _
               ""}, True, True, Nothing)

        End If

    End Sub

End Class
