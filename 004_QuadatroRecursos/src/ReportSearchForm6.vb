' Lets the user search a table of saved queries and either show the matches in LineGrid or send
' them to print preview. Choosing an entry in CompanyCombo fills ResultList with checked
' categories. Either button then calls ConsultaConsulta, which builds the SQL in
' MontaLeitorCompras from the search text, the grouping combo and the checked items. Form fields
' carry the print flag and the chosen print mode between these calls. Initialize, run from Load,
' must create the grid binder before any query runs.
Imports NORRARA

Public NotInheritable Class ReportSearchForm6
    ''' <summary>
    ''' Print mode picked in ConsultaConsulta and handed back to FinishPrintOutput once the report
    ''' source is configured; -1 means the user cancelled.
    ''' </summary>
    Private eModosImpressao As Visual.ModosImpressao
    ''' <summary>
    ''' Copy of the flag passed to ConsultaConsulta, read by MontaLeitorCompras to choose print
    ''' preview or the grid.
    ''' </summary>
    Private bImprimir As Boolean
    Private cBOB As GridBinder
    ''' <summary>
    ''' Set at the end of Initialize so that a later call without bReiniciar does nothing.
    ''' </summary>
    Private bInicializado As Boolean
    Public vConsultaOk As Visual.SituacaoConsultas

    ''' <summary>
    ''' This button passes True, so the results go to print preview rather than to the grid.
    ''' </summary>
    Private Sub btnConsulta_Click(ByVal sender As Object, ByVal e As EventArgs) Handles VisualizeButton.Click
        ConsultaConsulta(True)
    End Sub
    Private Sub MontaLista(ByVal sender As Object, ByVal e As EventArgs) Handles CompanyCombo.SelectedIndexChanged
        '-----------------------------------------------------
        'Esta rotina deve conter todas as tabelas que podem ser consultadas,
        'e os critérios a serem utilizados para a consulta das mesmas.
        '-----------------------------------------------------
        '-----------------------------------------------------
        Me.ResultList.Items.Clear()
        Call FormStateHelpers.ApplyQueryStatusStyle(Me, Visual.SituacaoConsultas.SemValor)
        ' Val returns 0 for text that does not start with a number, so the single "Consultas"
        ' entry added by Initialize takes this branch.
        If Val(Me.CompanyCombo.Text) = 0 Then
            Me.ResultList.Items.Add("Compras", "176", String.Empty)
            Me.ResultList.Items.Add("Contas a Pagar", "120", String.Empty)
            Me.ResultList.Items.Add("Contas a Receber", "123", String.Empty)
        End If

        ' Every category starts checked, so all their names go into the query's parameter list
        ' until the user unchecks some.
        Me.ResultList.CheckAll(True)
    End Sub

    Private Sub ButtonConsultar1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QueryButton.Click
        ConsultaConsulta(False)
    End Sub

    Private Sub ConsultaConsulta(ByVal bImprimir As Boolean)
        '-----------------------------------------------------
        Me.bImprimir = bImprimir
        ' The form stays disabled while the query runs so that a second click cannot start
        ' another; both ways out below re-enable it.
        Me.Enabled = False

        If Val(Me.CompanyCombo.Text) = 0 Then
            '-----------Compras
            If bImprimir Then
                Me.eModosImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                If Me.eModosImpressao = -1 Then
                    Me.Enabled = True
                    Exit Sub
                End If
            End If
            Call MontaLeitorCompras()
        End If
        Me.Enabled = True
        ' Only a grid query on a form still styled as SemValor is marked Gerada; printing leaves
        ' the status as it was.
        If Not bImprimir And Me.vConsultaOk = Visual.SituacaoConsultas.SemValor Then
            Call FormStateHelpers.ApplyQueryStatusStyle(Me, Visual.SituacaoConsultas.Gerada)
        End If
        If bImprimir Then Call ReportHelper.FinishPrintOutput(Me.eModosImpressao, True, False, False, String.Empty, False)
        Me.BringToFront()
        Call Visual.Forms.Foco(Me, True, True)
    End Sub

    Private Sub MontaLeitorCompras()
        Dim sSQL As String
        Dim sVetParam As String
        Dim sVetTitulos(3) As String
        '-----------------------------------------------------
        On Error GoTo Trata_Erro
        '-----------------------------------------------------
        sSQL = If(Me.SearchText.Text <> String.Empty, String.Concat(" WHERE ", AppSession.GetDatabase().CarLike, Me.SearchText.Text.Replace("'", "''"), AppSession.GetDatabase().CarLike, StringResources.GetCachedString(1276645316)), String.Empty)
        ' With TypeCombo set to "MÊS" this appends " GROUP BY MÊS"; the default "Nenhum" adds
        ' nothing.
        sSQL = AppSession.GetDatabase().MontaCriteriosSql(sSQL, True) & If(Me.TypeCombo.Text <> "Nenhum", String.Concat(" GROUP BY ", Me.TypeCombo.Text), String.Empty)
        sVetParam = FormStateHelpers.JoinCheckedItemNames(Me.ResultList, True, String.Empty)
        sSQL = String.Concat("SELECT ", CStr(g_cds_Consultas_Arquivo_COD), ", ", CStr(g_cds_Consultas_Arquivo_NOME), ", ", CStr(g_cds_Consultas_Arquivo_TIPO), ", ", CStr(g_cds_Consultas_Arquivo_CRITERIO), " FROM " & c_DBNome_Consulta, sSQL, StringResources.GetCachedString(1276644595), sVetParam)
        sVetTitulos(0) = "Código"
        ' Each remaining column title is 40 '@' characters followed by PrintCHR16.
        sVetTitulos(1) = New String("@", 40) & cnModulosFuncoes.PrintCHR16
        sVetTitulos(2) = New String("@", 40) & cnModulosFuncoes.PrintCHR16
        sVetTitulos(3) = New String("@", 40) & cnModulosFuncoes.PrintCHR16
        If Me.bImprimir Then
            ' Both targets receive the same SQL and titles; only the destination differs.
            Call AppHost.AppSession.PrintPreviewForm.ConfigureSource("CAIXAS_DE_AREIA", sSQL, sVetTitulos, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            Call cBOB.Fill("CAIXAS_DE_AREIA", sSQL, sVetTitulos, True, True, Nothing)
        End If

        Exit Sub
Trata_Erro:
        ' Any error while building or loading the query is shown to the user and the method
        ' returns normally, so ConsultaConsulta still re-enables the form.
        Call Geral.ExibeErros(Err.GetException, String.Empty)
    End Sub

    ''' <summary>
    ''' Errors are ignored here, so a failed form open or an empty grid row does not interrupt the
    ''' user.
    ''' </summary>
    Private Sub Ajuda(ByVal KeyAscii As Integer, ByVal Shift As Integer) Handles LineGrid.DblClick
        '-----------------------------------------------------
        On Error Resume Next
        '-----------------------------------------------------
        If KeyAscii < 0 Then
            Call FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditForm14, False, False, True, True, StringResources.GetCachedString(1276643559), DialogMode.Normal, DialogResult.None)
        Else
            Select Case Val(Me.CompanyCombo.Text)
                Case 0, 1, 2
                    ' The code in column 0 of the current grid row is copied into the edit form
                    ' only when the open call returns True.
                    If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditForm14, False, False, True, True, StringResources.GetCachedString(1276643559), DialogMode.Normal, DialogResult.None) Then
                        AppHost.AppSession.RecordEditForm14.CodeText.Text = Me.LineGrid.TextMatrix(Me.LineGrid.Row, 0)
                    End If
                Case Else
                    Call FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditForm14, False, False, True, True, StringResources.GetCachedString(1276643559), DialogMode.Normal, DialogResult.None)
            End Select
        End If
        On Error GoTo 0
    End Sub

    Private Sub VisualizaConsultas_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon(g_erp_icon, 0)
        AppHost.AppSession.MainWindow.SetChildWindow(Me.Text, Me.Name, False)
        Me.Initialize()
    End Sub

    Private Sub VisualizaConsultas_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        AppHost.AppSession.MainWindow.SetChildWindow(Me.Text, Me.Name, False)
        MyBase.Dispose()
    End Sub
    Public Sub Initialize(Optional ByVal bReiniciar As Boolean = False)
        ' Runs once per form unless bReiniciar forces the combos and the grid binder to be
        ' rebuilt.
        If bReiniciar OrElse Not Me.bInicializado Then

            Me.TypeCombo.Items.Clear()
            Me.TypeCombo.Items.Add("Nenhum")
            Me.TypeCombo.Items.Add("DIA")
            Me.TypeCombo.Items.Add("MÊS")
            Me.TypeCombo.Items.Add("ANO")
            Me.TypeCombo.Items.Add(StringResources.GetCachedString(1276483609))
            Me.TypeCombo.SelectedIndex = 0

            Me.ModeCombo.Items.Clear()
            Me.ModeCombo.Items.Add("Nenhum")
            Me.ModeCombo.Items.Add("Consultas")
            Me.ModeCombo.Items.Add("Usuários")
            Me.ModeCombo.SelectedIndex = 0

            Me.CompanyCombo.Items.Clear()
            Me.CompanyCombo.Items.Add("Consultas")
            ' Setting the index after Clear raises SelectedIndexChanged, which runs MontaLista and
            ' fills ResultList.
            Me.CompanyCombo.SelectedIndex = 0
            ' The binder must exist before MontaLeitorCompras calls Fill on it.
            Me.cBOB = New GridBinder
            Call cBOB.Initialize(Me.LineGrid, False)

            Call FormStateHelpers.HookFormClosingSave(Me)
            Me.bInicializado = True

        End If
    End Sub

End Class
