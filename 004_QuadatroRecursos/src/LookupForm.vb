' A query screen that filters records by an optional contract number and by the items checked in a
' list, then either fills the grid or sends the same query to print preview. Load runs Initialize
' once per instance; it sets up the field, the combo and the grid binder. Selecting in the combo
' refills the checked list and marks results stale. Both buttons go through MontaGrade, which sets
' vImprimindo before MontaG reads it to choose grid or preview. Double-clicking a grid row opens
' an edit form and copies that row's first two columns into it.
Imports NORRARA.Visual

Partial Public NotInheritable Class LookupForm
    ''' <summary>
    ''' vPosImpressao keeps the print mode chosen in MontaGrade until FinishPrintOutput uses it;
    ''' vImprimindo tells MontaG whether to send the query to the print preview form or to the grid.
    ''' </summary>
    Dim vPosImpressao As ModosImpressao, vImprimindo As Boolean
    Dim oRelatorio As GridBinder

    ''' <summary>
    ''' MontaGrade compares this with ReConsultar to decide whether to apply the Consultado style
    ''' after a grid query.
    ''' </summary>
    Public vConsultaOk As NORRARA.Visual.SituacaoConsultas

    Private Sub Form_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon("Comissoes.ico", 0)

        AppHost.AppSession.MainWindow.SalvarPosicaoTela(Me.Text, Me.Name, False)
        ' With False, Initialize does its setup only on the first call for this instance.
        Me.Initialize(False)
    End Sub
    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Salva o estado da Tela ( Dimensão e Localização )
        AppHost.AppSession.MainWindow.SalvarPosicaoTela(Me.Text, Me.Name, False)

        ' Limpando objetos
        MyBase.Dispose()
    End Sub

    Public Sub Initialize(Optional ByVal pbReIniciar As Boolean = False)

        ' Static keeps the flag between calls on this instance; passing True rebuilds everything,
        ' including a new GridBinder.
        Static bIniciado As Boolean
        If pbReIniciar OrElse Not bIniciado Then

            ' Configura campos e filtro
            Me.txtBBContratoFin.Configura(TiposDados.Inteiro, Me.btnLimparConta, Me.lbBBContratoFin, 0, False)
            'Instituição
            Me.comCarteira.Items.Clear()
            Me.comCarteira.Items.Add(StringResources.GetCachedString(1276825726))
            ' Clear leaves no selection, so setting index 0 raises SelectedIndexChanged and fills
            ' lisCarteira during initialization.
            Me.comCarteira.SelectedIndex = 0
            'relatório
            Me.oRelatorio = New GridBinder
            Me.oRelatorio.Initialize(Me.fbGrid, False)
            FormStateHelpers.HookFormClosingSave(Me)

            ' iniciado
            bIniciado = True
        End If
    End Sub

    Private Sub comCarteira_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comCarteira.SelectedIndexChanged
        Me.lisCarteira.Items.Clear()
        FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.ReConsultar)
        ' Val reads only leading digits, so text that does not start with a number gives 0. Only
        ' the 0 case adds list entries; otherwise the list stays empty.
        If Val(Me.comCarteira.Text) = 0 Then
            Me.lisCarteira.Items.Add(StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276685264), String.Empty)
            Me.lisCarteira.Items.Add(StringResources.GetCachedString(1277004799), StringResources.GetCachedString(1276909779), String.Empty)
        End If
        Me.lisCarteira.CheckAll(True)
    End Sub

    Private Sub fbGrid_DblClick(ByVal pLinha As Integer, ByVal pColuna As Integer) Handles fbGrid.DblClick
        ' Errors while opening the edit form or copying cells are ignored for the rest of the
        ' handler.
        On Error Resume Next
        ' A negative row index opens the edit form without copying any cell.
        If pLinha < 0 Then
            FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditForm18, False, False, True, True, StringResources.GetCachedString(1276646698), 0, System.Windows.Forms.DialogResult.None)
        Else
            Select Case Val(Me.comCarteira.Text)
                Case 0
                    If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditForm18, False, False, True, True, StringResources.GetCachedString(1276646698), 0, System.Windows.Forms.DialogResult.None) Then
                        ' Cells are copied only when ShowOrActivateForm returns True.
                        AppHost.AppSession.RecordEditForm18.CodeBox.Text = Me.fbGrid.TextMatrix(Me.fbGrid.Row, 0)
                        AppHost.AppSession.RecordEditForm18.QuantityBox.Text = Me.fbGrid.TextMatrix(Me.fbGrid.Row, 1)
                    End If
                Case Else
                    FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditForm18, False, False, True, True, StringResources.GetCachedString(1276646698), 0, System.Windows.Forms.DialogResult.None)
            End Select
        End If
        On Error GoTo 0
    End Sub

    Private Sub Botao_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btConsultar.Click
        MontaGrade(False)
    End Sub
    Private Sub btPosImpressao_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btPosImpressao.Click
        MontaGrade(True)
    End Sub
    Private Sub MontaGrade(ByVal pbMostrarDados As Boolean)

        ' This must be set before MontaG runs, because MontaG reads it instead of taking a
        ' parameter.
        Me.vImprimindo = pbMostrarDados
        ' The form is disabled while building; both the cancel exit and the normal path re-enable
        ' it.
        Me.Enabled = False

        If Val(Me.comCarteira.Text) = 0 Then

            ' Dialog Impressora
            If pbMostrarDados Then
                ' Only print requests ask for a mode; Cancel stops before any query runs.
                Me.vPosImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                'Cancelamento da impressão
                If Me.vPosImpressao = ModosImpressao.Cancel Then
                    Me.Enabled = True
                    Exit Sub
                End If
            End If

            'Montagem do Grid 
            MontaG()

        End If
        ' Errors in MontaG are caught there, so control always comes back here to re-enable the
        ' form.
        Me.Enabled = True

        ' After a grid query that finds the status ReConsultar, it is set to Consultado.
        If pbMostrarDados = False And Me.vConsultaOk = SituacaoConsultas.ReConsultar Then
            FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.Consultado)
        End If

        ' Impressão
        If pbMostrarDados Then
            ReportHelper.FinishPrintOutput(Me.vPosImpressao, True, False, False, String.Empty, False)
        End If

        'foco
        Me.BringToFront()
        NORRARA.Visual.Forms.Foco(Me, True, True)

    End Sub

    Private Sub MontaG()

        Dim sCriterios, sConfigGridAux, sSQL As String

        Try
            'Critérios SQL
            sCriterios = If(Val(CStr(Me.txtBBContratoFin.Text)) > 0, StringResources.GetCachedString(1277032296) + CStr(Val(CStr(Me.txtBBContratoFin.Text))), String.Empty)
            sCriterios = AppSession.GetDatabase().MontaCriteriosSql(sCriterios, True)

            'critérios select
            sConfigGridAux = FormStateHelpers.JoinCheckedItemNames(Me.lisCarteira, True, String.Empty)
            sSQL = StringResources.GetCachedString(1277032278) + sCriterios + StringResources.GetCachedString(1276644595) + sConfigGridAux

            If Me.vImprimindo Then
                ' The preview and the grid get the same title, SQL and three-entry column array,
                ' so both show the same layout.
                AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1277031521), sSQL, New String() {StringResources.GetCachedString(1276858993), New String("@"c, 10) + StringResources.GetCachedString(1276641638), New String("@"c, 60) + StringResources.GetCachedString(1276641638)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            Else
                Me.oRelatorio.Fill(StringResources.GetCachedString(1277031521), sSQL, New String() {StringResources.GetCachedString(1276858993), New String("@"c, 10) + StringResources.GetCachedString(1276641638), New String("@"c, 60) + StringResources.GetCachedString(1276641638)}, True, True, Nothing)
            End If

        Catch ex As Exception

            ' The exception is shown to the user and not rethrown, so MontaGrade continues
            ' normally.
            NORRARA.Geral.ExibeErros(ex, String.Empty)
        End Try
    End Sub

    Private Sub txtContratoFin_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBBContratoFin.TextChanged
        ' Every text change runs a table lookup; empty or non-numeric text is sent as "0".
        txtContrato.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), "NomeContrato", StringResources.GetCachedString(1276644309) + CStr(Val(txtBBContratoFin.Text)), False)
    End Sub

    Private Sub btnLimparConta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLimparConta.Click
        ' The lookup dialog is tied to txtBBContratoFin, the same field that Initialize configures
        ' with this button.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), Me.txtBBContratoFin, String.Empty, String.Empty, 0, String.Empty)
    End Sub

    Public Sub OpenHelpLink(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lbBBContratoFin.LinkClicked
        ' The contract editor gets the current number only when ShowOrActivateForm returns True.
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), 0, System.Windows.Forms.DialogResult.None) Then
            AppHost.AppSession.RecordEditorForm5.txtContratoFin.Text = Me.txtBBContratoFin.Text
        End If
    End Sub

End Class
