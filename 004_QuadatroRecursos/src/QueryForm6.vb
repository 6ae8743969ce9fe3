Imports NORRARA
''' <summary>
''' Queries the database for a report with a stored procedure and then either fills the on-screen
''' grid or passes the same query to a print-preview form. The Query and View buttons both go
''' through ConsultarDados, which sets fConsultarManual, disables the form and calls
''' ObterAdesoesOdonto. ObterAdesoesOdonto builds the procedure call from the description text, the
''' client combo and the checked list items. It reports failure only through fErroConsulta, which
''' ConsultarDados reads afterwards to decide on the style change and print output. Initialize has
''' to run before a grid query, because it creates the GridBinder that the grid fill uses.
''' </summary>
Public NotInheritable Class QueryForm6

#Region " Var's "

    Private vModoImpressao As NORRARA.Visual.ModosImpressao

    Private fConsultarManual As Boolean
    Private fErroConsulta As Boolean
    Private tySql As GridBinder

    Public vConsultaOk As NORRARA.Visual.SituacaoConsultas

    Private fSubInit As Boolean

#End Region

    ''' <summary>
    ''' Every status change empties the list and resets the query style to Limpar. Val of a text
    ''' that starts with letters returns 0, so "Ambiente Branco" takes the branch that adds the
    ''' three default entries. All entries are checked so that the filter starts from every status.
    ''' </summary>
    Private Sub coStatus_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles coStatus.SelectedIndexChanged

        ResultsList.Items.Clear()
        FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.Limpar)

        ' Se Cliente Branco, Carrega Defaults
        If Val(coStatus.Text) = 0 Then

            Me.ResultsList.Items.Add("Selecionados", "Selecionados", String.Empty)
            Me.ResultsList.Items.Add("Cancelados", "Cancelados", String.Empty)
            Me.ResultsList.Items.Add("Excluídos", "Excluídos", String.Empty)

        End If

        ' Deixando os Filtros Zerados
        ResultsList.CheckAll(True)

    End Sub

    Private Sub QueryButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles QueryButton.Click

        ConsultarDados(False)

    End Sub

    Private Sub ViewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ViewButton.Click

        ConsultarDados(True)

    End Sub

    ''' <summary>
    ''' When fMostraFiltros is True the query goes to print output, and when it is False the grid is
    ''' filled. The form stays disabled during the query, and each path re-enables it, including the
    ''' early return when print-mode selection is aborted.
    ''' </summary>
    Private Sub ConsultarDados(ByVal fMostraFiltros As Boolean)

        Me.fConsultarManual = fMostraFiltros
        Me.fErroConsulta = False
        Me.Enabled = False

        ' Se Cliente Branco, Carrega Defaults
        If Val(coStatus.Text) = 0 Then

            If fMostraFiltros Then

                Me.vModoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                If (Me.vModoImpressao = NORRARA.Visual.ModosImpressao.Abortar) Then

                    Me.Enabled = True
                    Exit Sub

                End If

            End If

            Me.ObterAdesoesOdonto()

        End If

        Me.Enabled = True

        ' The style changes to Depois only after an error-free grid fill, and only if vConsultaOk
        ' is still Limpar.
        If (Not Me.fErroConsulta And Not fMostraFiltros And Me.vConsultaOk = NORRARA.Visual.SituacaoConsultas.Limpar) Then FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.Depois)

        If fMostraFiltros And Not Me.fErroConsulta Then Call ReportHelper.FinishPrintOutput(Me.vModoImpressao, True, False, False, String.Empty, False)

        Me.BringToFront()
        Call NORRARA.Visual.Forms.Foco(Me, True, True)

    End Sub

    ''' <summary>
    ''' The load handler sets the icon and refreshes the main window's entry, then runs Initialize,
    ''' which creates the grid binder that later queries depend on.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Icon = ResourceLoader.LoadIcon("REC311.ico", 0)
        AppHost.AppSession.MainWindow.RefreshAndSelectWindow(Me.Text, Me.Name, False)

        Me.Initialize()

    End Sub

    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        AppHost.AppSession.MainWindow.RefreshAndSelectWindow(Me.Text, Me.Name, False)
        MyBase.Dispose()

    End Sub

    ''' <summary>
    ''' fSubInit makes repeat calls do nothing unless fForce is True. A forced call clears and
    ''' rebuilds both combos and replaces the GridBinder.
    ''' </summary>
    Public Sub Initialize(Optional ByVal fForce As Boolean = False)

        If (fForce) OrElse (Not Me.fSubInit) Then

            Me.FilterCombo.Enabled = False

            Me.FilterCombo.Items.Clear()
            Me.FilterCombo.Items.Add("Cliente em Branco")
            Me.FilterCombo.Items.Add("Bradesco")
            Me.FilterCombo.Items.Add("Circulo")

            Me.FilterCombo.SelectedIndex = 0
            Me.FilterCombo.Enabled = True

            Me.coStatus.Items.Clear()
            Me.coStatus.Items.Add("Ambiente Branco")
            Me.coStatus.SelectedIndex = 0

            tySql = New GridBinder
            tySql.Initialize(Me.ReportGrid, False)

            FormStateHelpers.HookFormClosingSave(Me)

            Me.fSubInit = True

        End If

    End Sub

    Private Sub ObterAdesoesOdonto()

        On Error GoTo TrataErro

        ' Single quotes in the description are doubled, so O'Neil becomes O''Neil inside the LIKE
        ' literal. The pattern is wrapped on both sides with the database's like character.
        Dim vCriterio, vStatusSel As String

        ' Montando Clausula WHERE
        vCriterio = If(Me.DescriptionBox.Text <> String.Empty, "WHERE AD.CO_PLANO LIKE '" & AppSession.GetDatabase.CarLike & Replace(Me.DescriptionBox.Text, "'", "''") & AppSession.GetDatabase.CarLike & "' ", String.Empty) & If(Me.FilterCombo.Text = "Cliente em Branco", String.Empty, "AND EMP.CO_CLIENTE = " & Val(Me.FilterCombo.Text))

        ' - Aplicando Filtros de Pesquisa
        vCriterio = AppSession.GetDatabase.MontaCriteriosSql(vCriterio, True)

        ' The checked item names are joined into one string and passed as the procedure's second
        ' argument, with trailing spaces trimmed by RTRIM.
        vStatusSel = FormStateHelpers.JoinCheckedItemNames(Me.ResultsList, True, String.Empty)

        ' Consulta Sql para Flex Grid
        Dim vSql As String = "EXEC DBO.stp_obtem_rpt_adeodon " & vCriterio & ", RTRIM('" & vStatusSel & "')"

        ' Both branches use the same SQL text and the same column-spec array, so a change to one
        ' must be copied to the other.
        If Me.fConsultarManual Then
            Call AppHost.AppSession.PrintPreviewForm.ConfigureSource("REL_ADESOES_ODONTO", vSql, New String() {"PESSOA|S|14|;CO_PROPOSTA|S|9|;TP_ADESAO|S|9|", New String("@"c, 40) & "|S|22|;TP_BENEFICIO|S|12|", "QTD|N|4|"}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            Me.tySql.Fill("REL_ADESOES_ODONTO", vSql, New String() {"PESSOA|S|14|;CO_PROPOSTA|S|9|;TP_ADESAO|S|9|", New String("@"c, 40) & "|S|22|;TP_BENEFICIO|S|12|", "QTD|N|4|"}, True, True, Nothing)
        End If

        Exit Sub

' Errors are not rethrown. The flag tells ConsultarDados to skip the style change and the print
' finish.
TrataErro:

        Me.fErroConsulta = True
        Call NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)

    End Sub

    ''' <summary>
    ''' A negative RowIndex means the header was double-clicked. For status 0, the code copies
    ''' column 0 of the grid's current row, not RowIndex, into vmq's CodeBox, and only when
    ''' ShowOrActivateForm returns True. On Error Resume Next silently skips any failing step.
    ''' </summary>
    Private Sub menuClick(ByVal RowIndex As Integer, ByVal ColIndex As Integer) Handles ReportGrid.DblClick

        On Error Resume Next

        If RowIndex < 0 Then

            ' Clicked in column header
            FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.vmq, False, False, True, True, "Agrupar POR CONTRATANTE", 0, DialogResult.None)

        Else

            ' Clicked in a row of the FlexGrid
            Select Case Val(coStatus.Text)

                Case 0

                    If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.vmq, False, False, True, True, "Agrupar POR CONTRATANTE", 0, DialogResult.None) Then

                        AppHost.AppSession.vmq.CodeBox.Text = Me.ReportGrid.TextMatrix(Me.ReportGrid.Row, 0)

                    End If

                Case Else

                    FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.vmq, False, False, True, True, "Agrupar POR CONTRATANTE", 0, DialogResult.None)

            End Select

        End If

        On Error GoTo 0

    End Sub

End Class
