''' <summary>
''' Builds and runs a receivables report over installment and client data, filtered by emission date
''' range, an optional series number, an optional client code and whether the installment is flagged
''' as an account. Initialize fills the filter controls once per form instance. The Consultar and
''' Visualizar buttons both go through Relatorio, which records the output target in
''' vImpressaoAutomatica before MontaRelatorio reads it to send the same SQL either to the print
''' preview form or to the on-form grid. Both paths call back into Log_RelatorioOk, which rewrites
''' the type-1 rows with running totals. Link labels, lookup buttons and grid double-clicks open the
''' related record forms.
''' </summary>
Public NotInheritable Class SearchForm

    Private vImpressaoAutomatica As Boolean
    Private vModoImpressao As NORRARA.Visual.ModosImpressao
    Private vRelDinamico As GridBinder
    Public vConsultaOk As NORRARA.Visual.SituacaoConsultas

    Private Sub RelContasReceber_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Icon = ResourceLoader.LoadIcon("MNUContasReceber", 0)

        ' The main window's window list is refreshed both here and on close, so it reflects this
        ' form opening and closing.
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Me.Text, Me.Name, False)
        Call Initialize(False)

    End Sub

    Private Sub RelContasReceber_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Me.Text, Me.Name, False)
        MyBase.Dispose()

    End Sub

    Public Sub Initialize(Optional ByVal Forcar As Boolean = False)

        ' A Static local keeps its value across calls, so the defaults below are applied only on
        ' the first call unless Forcar is True; repeat calls keep whatever the user has entered.
        Static vInicializado As Boolean

        If Forcar OrElse Not vInicializado Then

            'Datas de Inicio final dos Titulos
            Me.DTPDataEmissaoInicial.Value = DateAdd(DateInterval.Day, -365, Today)
            Me.DTPDataEmissaoFinal.Value = Today

            'Relatorio
            Me.CBRelatorio.Items.Clear()
            Me.CBRelatorio.Items.Add("0 - Contas a Receber")
            ' The list was just cleared, so setting the index to 0 raises SelectedIndexChanged,
            ' which fills the sort-column list.
            Me.CBRelatorio.SelectedIndex = 0

            'desdobramento
            Me.CBCDesdobramento.Items.Clear()
            Me.CBCDesdobramento.Items.Add("Com Qualquer Desdobramento")
            Me.CBCDesdobramento.Items.Add("Com o Desdobramento")
            Me.CBCDesdobramento.Items.Add("Sem o Desdobramento")

            ' Index 0 means no par_IsConta filter, index 1 adds par_IsConta=1, and index 2 adds
            ' par_IsConta=0; MontaRelatorio depends on this order.
            Me.CBCDesdobramento.SelectedIndex = 0

            Me.MEDesdobramento.Configura(NORRARA.Visual.TiposDados.Textual, Me.ButtonPesqRapida2, Me.LinkLabel2, 0, False)

            Me.CBXCliente.Configura(NORRARA.Visual.TiposDados.Textual, Me.ButtonPesqRapida1, Me.LinkLabel11, 0, False)

            ' When HasFullAccess is true, the client filter is locked to the value returned by
            ' GetRowCount and cannot be changed by the user.
            If AccessControl.HasFullAccess() Then
                Me.CBXCliente.ReadOnly = True
                Me.ButtonPesqRapida1.Enabled = False
                Me.CBXCliente.Text = CStr(AppSession.Session.Logger.GetRowCount())

            End If

            'Inicializa Grid relatorio
            vRelDinamico = New GridBinder
            ' The grid binder must exist before MontaRelatorio can fill it for on-screen output.
            Call vRelDinamico.Initialize(Me.FGRelatorio, False)

            ' Called by hand so that CBXDesdobramento shows the name for the initial
            ' MEDesdobramento value, since no text change has happened yet.
            Call MEDesdobramento_TextChanged(Me.MEDesdobramento, New System.EventArgs)
            Call FormStateHelpers.HookFormClosingSave(Me)
            vInicializado = True

        End If

    End Sub


#Region " Eventos componentes "

    Private Sub Relatorio(ByVal SaidaTela As Boolean)

        ' MontaRelatorio reads this flag to choose between the print preview form and the grid.
        vImpressaoAutomatica = SaidaTela

        ' The form is disabled while the report runs, and every exit path below turns it back on.
        Me.Enabled = False

        Dim vModos As System.Array

        If Val(Me.CBRelatorio.Text) = 0 Then
            If SaidaTela Then
                vModos = Nothing
                vModoImpressao = ReportHelper.SelectPrintMode(True, True, vModos, String.Empty, False, False)
                ' A print mode of -1 means the print-mode selection was cancelled, so the report
                ' is abandoned before any query runs.
                If vModoImpressao = -1 Then
                    Me.Enabled = True
                    Exit Sub
                End If
            End If

            Call MontaRelatorio()

        End If

        Me.Enabled = True

        ' Only the on-screen query clears the Pending style that CBRelatorio_SelectedIndexChanged
        ' sets.
        If Not SaidaTela And vConsultaOk = NORRARA.Visual.SituacaoConsultas.Pendente Then
            Call FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.Atualizada)
        End If

        If SaidaTela Then
            Call ReportHelper.FinishPrintOutput(vModoImpressao, True, False, False, String.Empty, False)
        End If

        Me.BringToFront()
        NORRARA.Visual.Forms.Foco(Me, True, True)

    End Sub

    Private Sub MontaRelatorio()

        Dim vSituacao As String = String.Empty

        'Situacao

        If Not Me.CBCDesdobramento.Text = "Com Qualquer Desdobramento" Then
            If Me.CBCDesdobramento.SelectedIndex = 1 Then

                vSituacao = " AND NovaParcela.par_IsConta=1"

            Else
                vSituacao = " AND NovaParcela.par_IsConta=0"

            End If

        End If

        ' Val turns each filter into a number, and a zero result leaves that filter out. For
        ' example, a series of "12" adds " AND NovaParcela.par_Serie = 12", while a blank client
        ' adds nothing.
        Dim vSql As String = If(Val(Me.MEDesdobramento.Text) <> 0, " AND NovaParcela.par_Serie = " & Val(Me.MEDesdobramento.Text), String.Empty) & _
                             If(Val(Me.CBXCliente.Text) <> 0, " AND Cliente_Plus.Cli_Codigo = " & Val(Me.CBXCliente.Text), String.Empty) & _
                             " AND NovaParcela.ctr_DataEmissao >= " & AppSession.GetDatabase().CDataDB(CStr(Me.DTPDataEmissaoInicial.Value), True) & _
                             " AND NovaParcela.ctr_DataEmissao <= " & AppSession.GetDatabase().CDataDB(CStr(Me.DTPDataEmissaoFinal.Value), True) & vSituacao

        vSql = AppSession.GetDatabase().MontaCriteriosSql(vSql, True)

        Dim vOrderBy As String
        Dim vSqlExec As String
        Dim vParametro() As String

        'Lista com as colunas marcadas para ordenar
        vOrderBy = FormStateHelpers.JoinCheckedItemNames(Me.LVVisualizacao, False, String.Empty)

        ' The sort clause always starts with result columns 10 and 11 and then the checked column
        ' names. If no column is checked, the query has no ORDER BY at all.
        vOrderBy = If(vOrderBy.Length <= 0, String.Empty, " order by  10,11," & vOrderBy)

        vSqlExec = "select 1 as Tipo, Empresa,Cliente,Pedido,par_Serie,ctr_NumParcela,ctr_DataEmissao,ctr_DataVencimento,ctr_DataVencimento2,ctr_Titulo,ctr_Valor" & vSql

        ' The same filter is applied to both halves of the UNION. Only the literal Tipo value
        ' differs between them, and Log_RelatorioOk uses that value to tell the rows apart.
        vSqlExec = vSqlExec & " union select 2 as Tipo, Empresa,Cliente,Pedido,par_Serie,ctr_NumParcela,ctr_DataEmissao,ctr_DataVencimento as ctr_DataVencimento,ctr_DataVencimento2,ctr_Titulo,ctr_Valor" & vSql

        vSqlExec = vSqlExec & " " & vOrderBy

        'Parametros
        vParametro = New String() {"Contas a Receber", "-", "Emissão", "-", New String("@"c, 40) & "Cliente", "Título", "Valor"}

        If vImpressaoAutomatica Then
            Call AppHost.AppSession.PrintPreviewForm().ConfigureSource("Contas a Receber", vSqlExec, vParametro, String.Empty, -1, False, False, True, 0, -1, AddressOf Log_RelatorioOk, String.Empty, String.Empty)

        Else
            Call vRelDinamico.Fill("Contas a Receber", vSqlExec, vParametro, True, True, AddressOf Log_RelatorioOk)

        End If

    End Sub

    Private Sub Log_RelatorioOk(ByVal SpBase As Object, ByVal e As System.EventArgs)


        ' The callback receives the loaded recordset as an Object, and it is assigned to a
        ' Recordset without any check.
        Dim Rst As NORRARA.Dados.Recordset = SpBase

        Dim Valortotal As Decimal = 0
        Dim QtdeTot As Integer = 0


        Rst.MoveFirst()

        While Not Rst.EOF

            ' For a Tipo 1 row, the last field (ctr_Valor) is overwritten with the sum so far and
            ' the second-to-last field (ctr_Titulo) with the count so far. Other rows add to both
            ' totals. The totals are never reset, so they are cumulative. For example, rows of
            ' Tipo 2 with 10, Tipo 2 with 5 and then Tipo 1 give that Tipo 1 row 15 and 2.
            If Rst.ValueInteger(0) = 1 Then

                Rst.SetValue(CShort(Rst.FieldCount - 1), Valortotal)
                Rst.SetValue(CShort(Rst.FieldCount - 2), QtdeTot)

            Else

                Valortotal = Valortotal + Rst.ValueDouble(Rst.FieldCount - 1, 9)
                QtdeTot = QtdeTot + 1

            End If

            Rst.MoveNext()

        End While

        ' The recordset is rewound so the consumer reads it from the first row.
        Rst.MoveFirst()

    End Sub

#End Region

#Region " Eventos componentes "

    Private Sub CBRelatorio_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBRelatorio.SelectedIndexChanged

        ' The sort list is rebuilt for the chosen report, all of its columns start checked, and
        ' the form is marked Pending until a new query runs.
        Me.LVVisualizacao.Items.Clear()
        Call FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.Pendente)

        If Val(Me.CBRelatorio.Text) = 0 Then
            Me.LVVisualizacao.Items.Add("Cliente", "Cliente", String.Empty)
            Me.LVVisualizacao.Items.Add("ctr_DataVencimento", "Vencimento", String.Empty)
            Me.LVVisualizacao.Items.Add("par_Serie", "Série", String.Empty)
        End If

        Me.LVVisualizacao.CheckAll(True)

    End Sub

    Private Sub ButtonConsultar1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonConsultar1.Click
        Call Relatorio(False)

    End Sub

    Private Sub ButtonVisualizar1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonVisualizar1.Click

        Call Relatorio(True)

    End Sub

    Public Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel11.LinkClicked

        Dim Continua As Boolean

        ' The client code is copied into the opened form only when ShowOrActivateForm reports
        ' success.
        Continua = FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.vne, False, False, True, True, "Cliente", DialogMode.Normal, System.Windows.Forms.DialogResult.None)

        If Continua = True Then

            AppHost.AppSession.vne.CodeTextBox.Text = Me.CBXCliente.Text
        End If

    End Sub

    Private Sub CBXCliente_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBXCliente.TextChanged

        ' The client name is looked up again on every keystroke, using the numeric value of the
        ' code.
        Me.TBNomeCliente.Text = AppSession.GetDatabase().TBLerCampoTabela("Cliente_Plus", "cli_Nome", "Cli_Codigo=" & Val(Me.CBXCliente.Text), False)

    End Sub

    Public Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked

        Dim Continua As Boolean

        Continua = FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditorForm5, False, False, True, True, "NovaParcela", DialogMode.Normal, System.Windows.Forms.DialogResult.None)

        If Continua = True Then

            AppHost.AppSession.RecordEditorForm5.RecordKeyBox.Text = Me.MEDesdobramento.Text
        End If

    End Sub

    Private Sub MEDesdobramento_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MEDesdobramento.TextChanged

        ' The lookup uses the Cliente_Plus table with the series field's numeric value as the
        ' client code.
        Me.CBXDesdobramento.Text = AppSession.GetDatabase().TBLerCampoTabela("Cliente_Plus", "emp_RazaoSocial", "Cli_Codigo=" & Val(Me.MEDesdobramento.Text), False)

    End Sub

    Private Sub FGRelatorio_DblClick(ByVal Row As Integer, ByVal Col As Integer) Handles FGRelatorio.DblClick

        ' Any error while opening or loading the record form is ignored for the whole handler.
        On Error Resume Next

        Dim Continua As Boolean

        ' A negative row opens the form without a record.
        If Row < 0 Then
            Call FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordForm8, False, False, True, True, "Produto", DialogMode.Normal, System.Windows.Forms.DialogResult.None)
        Else
            Select Case Val(Me.CBRelatorio.Text)
                Case 0
                    Continua = FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordForm8, False, False, True, True, "Produto", DialogMode.Normal, System.Windows.Forms.DialogResult.None)
                    If Continua Then
                        ' The key is taken from column 0 of the grid's current row, not from the
                        ' Row argument.
                        AppHost.AppSession.RecordForm8.ProductBox.Text = Me.FGRelatorio.TextMatrix(Me.FGRelatorio.Row, 0)
                        AppHost.AppSession.RecordForm8.LoadRecord()
                    End If
                Case Else
                    Continua = FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordForm8, False, False, True, True, "Produto", DialogMode.Normal, System.Windows.Forms.DialogResult.None)
            End Select
        End If

        On Error GoTo 0

    End Sub

    Private Sub ButtonPesqRapida1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPesqRapida1.Click
        Call FormStateHelpers.ShowLookupDialog("Cliente", Me.CBXCliente, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub ButtonPesqRapida2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPesqRapida2.Click
        Call FormStateHelpers.ShowLookupDialog("NovaParcela", Me.MEDesdobramento, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

#End Region

End Class
