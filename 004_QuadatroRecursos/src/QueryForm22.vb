Public NotInheritable Class QueryForm22

#Region " Declarations "

    Private mConsultaPorSQLCmdExecutada As Boolean
    Private mConsultaComErro As Boolean
    Private mCtRelatorios As GridBinder

    Public vConsultaOk As NORRARA.Visual.SituacaoConsultas
    Private opcaoImpressao As NORRARA.Visual.ModosImpressao

#End Region

#Region " Controles "

    Private Sub SourceCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SourceCombo.SelectedIndexChanged
        ItemsList.Items.Clear()
        ' A new source makes any shown result stale, so the status is reset to not executed before
        ' the item list is rebuilt.
        FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.NaoExecutada)
        If Val(SourceCombo.Text) = 0 Then
            ' ** Se tiver vindo da seleção do grupo 0, então não existe item TODOS
            Call ItemsList.Items.Add("*", "Nome Relatório", String.Empty)
            Call ItemsList.Items.Add("N", "Permissões", String.Empty)
        End If
        ItemsList.CheckAll(True)
    End Sub

    Private Sub QueryButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles QueryButton.Click
        pesquisar(False)
    End Sub

    Private Sub ViewButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ViewButton.Click
        pesquisar(True)
    End Sub

    Private Sub pesquisar(ByVal gravaLog As Boolean)
        ' ** Inicializar 
        mConsultaPorSQLCmdExecutada = gravaLog
        mConsultaComErro = False
        ' The form stays disabled while the query runs; both the cancel exit and the normal end
        ' turn it back on, and errors inside MontaGridRelatorios are caught there, so control
        ' returns here.
        Me.Enabled = False

        If Val(SourceCombo.Text) = 0 Then
            ' ** Se tiver vindo da seleção do grupo 0, então não existe item TODOS
            If gravaLog Then
                ' On the print path the output mode is chosen first; cancelling returns without
                ' querying.
                opcaoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)

                If opcaoImpressao = NORRARA.Visual.ModosImpressao.mCancelar Then
                    Me.Enabled = True
                    Exit Sub

                End If
            End If
            MontaGridRelatorios()
        End If

        Me.Enabled = True
        ' Only a successful grid query marks the status as executed.
        If Not gravaLog And Not mConsultaComErro And Me.vConsultaOk = NORRARA.Visual.SituacaoConsultas.NaoExecutada Then
            FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.Executada)
        End If

        If gravaLog And Not mConsultaComErro Then
            ' Finishes the print output with the mode chosen above, and only when the query raised
            ' no error.
            ReportHelper.FinishPrintOutput(opcaoImpressao, True, False, False, String.Empty, False)
        End If

        Me.BringToFront()
        Call NORRARA.Visual.Forms.Foco(Me, True, True)
    End Sub

#End Region

#Region " Initialize, Load e Unload "

    Private Sub QueryForm22_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' ** Ajustar o form
        Me.Icon = ResourceLoader.LoadIcon(AppSession.par_Form, 0)
        Call NORRARA.Visual.Forms.Foco(FilterBox, True, True)

        ' ** Inicializar 
        Call AppHost.AppSession.MainWindow.LimparLogDoForm(Me.Text, Me.Name, False)
        Call Initialize()
    End Sub

    Private Sub Cr_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' ** Finalizar o form
        Call AppHost.AppSession.MainWindow.LimparLogDoForm(Me.Text, Me.Name, False)
        Call MyBase.Dispose()

    End Sub

    Public Sub Initialize(Optional ByVal Forcar As Boolean = False)
        ' A Static local in an instance method persists per form instance, so this guard belongs
        ' to this form.
        Static mInicializado As Boolean
        ' ** Garantir que não vai rodar duas vezes
        If Not (Forcar = False And mInicializado = True) Then
            ' ** Carrega Combos
            SourceCombo.Items.Clear()
            SourceCombo.Items.Add("TODOS")
            SourceCombo.SelectedIndex = 0

            'Inicializar Classe de Pesquisa
            mCtRelatorios = New GridBinder
            mCtRelatorios.Initialize(ResultGrid, False) 'Inicializar Classe de Pesquisa

            Call FormStateHelpers.HookFormClosingSave(Me)

            mInicializado = True
        End If
    End Sub

#End Region

#Region " Rotinas Proprias "

    Private Sub MontaGridRelatorios()

        On Error GoTo Trata_Erro

        Dim strModuloDados As String
        Dim strTempoModuloDados As String
        Dim strFiltro As String
        Dim strFiltroFixo As String
        Dim strOrdenacao As String

        If FilterBox.Text <> String.Empty Then
            ' Single quotes are doubled to keep the text inside the SQL literal, e.g. O'Brien
            ' becomes Nome LIKE '…O''Brien…' with CarLike on both sides.
            strFiltroFixo = " AND (Nome LIKE '" & AppSession.GetDatabase().CarLike & Replace(FilterBox.Text, "'", "''") & AppSession.GetDatabase().CarLike & "')"
        Else
            strFiltroFixo = String.Empty
        End If

        ' The IN list comes only from the checked items, so unchecking items narrows the query.
        strTempoModuloDados = FormStateHelpers.JoinCheckedItemNames(ItemsList, True, String.Empty)
        strModuloDados = strTempoModuloDados
        strFiltro = "[ModuloDados] IN (" & strModuloDados & ")" & strFiltroFixo
        strOrdenacao = "[Nome]"

        If mConsultaPorSQLCmdExecutada Then
            ' Both branches pass the same view, filter and column list, so the grid and the
            ' printed output show the same rows.
            Call AppHost.AppSession.PrintPreviewForm.ConfigureSource("v_Relatorio", strFiltro, New String() {"*", String.Concat(New String("@"c, 40), " AS [Nome do Relatório]")}, strOrdenacao, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            Call mCtRelatorios.Fill("v_Relatorio", strFiltro, New String() {"*", String.Concat(New String("@"c, 40), " AS [Nome do Relatório]")}, True, True, Nothing)
        End If

        Exit Sub

Trata_Erro:

        ' Flagging the error stops pesquisar from marking the query executed or finishing print
        ' output.
        mConsultaComErro = True
        Call NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)

    End Sub

    Private Sub AbrirTela(ByVal Index As Integer, ByVal Codigo As Integer) Handles ResultGrid.DblClick
        ' ** Invocar a tela
        On Error Resume Next

        ' A non-negative Index means a row was hit: column 0 of the current row is copied to
        ' fldCodigoRel only when the form opened; otherwise the form opens empty.
        If Index >= 0 Then
            If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordForm, False, False, True, True, "wrd", DialogMode.Normal, System.Windows.Forms.DialogResult.None) = True Then
                AppHost.AppSession.RecordForm.fldCodigoRel.Text = ResultGrid.TextMatrix(ResultGrid.Row, 0)
            End If
        Else
            Call FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordForm, False, False, True, True, "wrd", DialogMode.Normal, System.Windows.Forms.DialogResult.None)

        End If

        ' Restores normal error handling, ending the Resume Next region.
        On Error GoTo 0

    End Sub

#End Region

End Class
