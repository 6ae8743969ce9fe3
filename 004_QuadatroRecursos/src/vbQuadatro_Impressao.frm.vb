' Runs a query-and-print window. Loading fills the period combo and binds a grid helper, and
' changing the mode combo rebuilds a checked list of report names. The Query and View buttons both
' go through ProcessaConsulta, which disables the form, asks for a print mode when viewing, then
' calls MontaConsulta to build a WHERE clause from the description, the code and the checked
' entries. MontaConsulta reads mvbChamadaPorBotaoVisualizar to choose between sending that clause
' to the print preview form and filling DetailGrid, and it reports failure through
' mvbErroConsulta. Double-clicking a grid row opens RecordForm3 and passes it the code in the
' row's first column.
#Region "Imports"

Imports NORRARA
Imports NORRARA.Visual
Imports Quadatro.Recursos.Constantes.vbQuadatro.Relatorios

#End Region 'Imports
Partial Public NotInheritable Class QueryForm
#Region "Declarations"
    ''' <summary>
    ''' Print mode chosen in ProcessaConsulta on View runs and later handed to FinishPrintOutput.
    ''' </summary>
    Private mvvOpcaoImpressao As ModosImpressao
    ''' <summary>
    ''' Set at the start of each ProcessaConsulta so that MontaConsulta knows whether to build a
    ''' preview or fill the grid.
    ''' </summary>
    Private mvbChamadaPorBotaoVisualizar As Boolean
    Private mvoFormPesquisa As GridBinder
    ''' <summary>
    ''' Reset to False on each run and set True by MontaConsulta's error handler or a failed Fill,
    ''' which blocks the Ok status style.
    ''' </summary>
    Private mvbErroConsulta As Boolean

    ''' <summary>
    ''' Compared in ProcessaConsulta so that the Ok style is applied only while this still reads
    ''' ConsultaNaoOk.
    ''' </summary>
    Public vConsultaOk As SituacaoConsultas
#End Region 'Declarations
#Region "Arrangementen"
    Private Sub Form_Load(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon(vbSysFolderPath, 0)
        AppHost.AppSession.MainWindow.UpdateWindowEntry(Me.Text, Me.Name, False)
        ' Initialize does its setup once per form instance unless asked to reinitialise, so
        ' passing False lets a repeated load skip it.
        Call Initialize(False)
    End Sub 'Form_Load
    Private Sub Form_FormClosed(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        'Venster status opgeslagen
        AppHost.AppSession.MainWindow.UpdateWindowEntry(Me.Text, Me.Name, False)
        ' The form disposes itself once closed, so this instance cannot be shown again.
        MyBase.Dispose()
    End Sub 'Form_FormClosed
    Private Sub SearchModeCombo_SelectedIndexChanged(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles SearchModeCombo.SelectedIndexChanged

        ' Any mode change empties the report list and marks the results stale before the list is
        ' rebuilt.
        Me.ResultList.Items.Clear()

        'Abas foram alteradas, logo os dados (se carregados) serao removidos
        Call FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.ConsultaNaoOk)
        ' Val yields 0 for text with no leading number, so the two report entries appear only in
        ' that case; otherwise the list stays empty, and CheckAll ticks whatever was added.
        If Val(SearchModeCombo.Text) = 0 Then
            Me.ResultList.Items.Add(Constantes.vbQuadatro.Relatorios.ListaUnidadesFuncionais, RelatorioUnidadesFuncionais, String.Empty)
            Me.ResultList.Items.Add(Constantes.vbQuadatro.Relatorios.ListaVerbas, RelatorioVerbas, String.Empty)
        End If
        Me.ResultList.CheckAll(True)

    End Sub 'SearchModeCombo_SelectedIndexChanged
    Private Sub QueryButton_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles QueryButton.Click
        Call ProcessaConsulta(False)
    End Sub 'QueryButton_Click
    Private Sub ViewButton_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles ViewButton.Click
        Call ProcessaConsulta(True)
    End Sub 'ViewButton_Click
    Private Sub ProcessaConsulta(ByVal vbChamadaPorBotaoVisualizar As Boolean)

        Dim vvIndicesItensSelecionados As Array

        mvbChamadaPorBotaoVisualizar = vbChamadaPorBotaoVisualizar
        mvbErroConsulta = False

        ' The form stays disabled while the query runs, and every exit path below re-enables it.
        Me.Enabled = False

        If Val(SearchModeCombo.Text) = 0 Then
            If vbChamadaPorBotaoVisualizar Then
                ' A nulo return means no print mode was picked, so the run stops here without
                ' querying or printing.
                mvvOpcaoImpressao = ReportHelper.SelectPrintMode(True, True, vvIndicesItensSelecionados, String.Empty, False, False)

                If mvvOpcaoImpressao = ModosImpressao.nulo Then
                    Me.Enabled = True
                    Exit Sub
                End If
            End If

            Call MontaConsulta()

        End If

        Me.Enabled = True

        ' Only a plain query that raised no error switches the status to Ok, and only from the
        ' not-Ok state.
        If Not vbChamadaPorBotaoVisualizar And Not mvbErroConsulta And vConsultaOk = SituacaoConsultas.ConsultaNaoOk Then
            Call FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.ConsultaOk)
        End If

        If vbChamadaPorBotaoVisualizar Then
            Call ReportHelper.FinishPrintOutput(mvvOpcaoImpressao, True, False, False, String.Empty, False)
        End If

        Me.BringToFront()

        Call Forms.Foco(Me, True, True)

    End Sub

    Public Sub Initialize(Optional ByVal vbReinicializar As Boolean = False)

        ' A Static local keeps its value across calls on this instance, so the combo, the code box
        ' and the grid binder are built once unless vbReinicializar is True.
        Static mvbJaInicializado As Boolean

        If vbReinicializar OrElse Not mvbJaInicializado Then

            With Me

                .SearchModeCombo.Items.Clear()
                .SearchModeCombo.Items.Add(Constantes.vbQuadatro.Periodo.Atual)
                .SearchModeCombo.SelectedIndex = 0

                .CodeTextBox.Configura(TiposDados.Integer, Nothing, Nothing, 0, False)
                ' A new GridBinder is tied to DetailGrid on each (re)initialisation; MontaConsulta
                ' relies on it for plain queries.
                .mvoFormPesquisa = New GridBinder
                .mvoFormPesquisa.Initialize(.DetailGrid, False)
            End With

            Call FormStateHelpers.HookFormClosingSave(Me)
            mvbJaInicializado = True
        End If

    End Sub

    Private Sub MontaConsulta()

        On Error GoTo Tratar_Erros

        Dim vvCriteriosExtras As String = String.Empty

        If DescriptionTextBox.Text <> String.Empty Then
            ' Each filter wraps the entered text between the database's CarLike wildcard markers
            ' and doubles single quotes so the text stays inside its literal; for example, it's
            ' becomes it''s.
            vvCriteriosExtras &= StringResources.GetCachedString(1275621863) & AppSession.GetDatabase().CarLike & Replace(DescriptionTextBox.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316)
        End If

        If Trim(CodeTextBox.Text) <> String.Empty Then
            vvCriteriosExtras &= StringResources.GetCachedString(1275621842) & AppSession.GetDatabase().CarLike & Replace(Trim(CodeTextBox.Text), "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316)
        End If

        ' The assembled fragments go through MontaCriteriosSql before they are joined to the fixed
        ' clause; with both boxes empty it receives an empty string.
        vvCriteriosExtras = AppSession.GetDatabase().MontaCriteriosSql(vvCriteriosExtras, True)

        Dim vvListaValoresSelecionados As String

        ' The names of the checked report entries become the value list for the IN filter.
        vvListaValoresSelecionados = FormStateHelpers.JoinCheckedItemNames(ResultList, True, String.Empty)

        Dim vvCriterios = " WHERE ( range.coRange = 5 ) " & vvCriteriosExtras & " AND GHCasesRange.vrCase IN ( " & vvListaValoresSelecionados

        ' View sends the report file name, the criteria and a filter parameter padded with 40 @
        ' characters to the preview form; Query fills DetailGrid with the same arguments.
        If mvbChamadaPorBotaoVisualizar Then
            'Peça imprimir:
            Call AppHost.AppSession.PrintPreviewForm.ConfigureSource(Constantes.vbQuadatro.Relatorios.CasesVariacao & _
                           Constantes.vbQuadatro.SufixoReportFile, vvCriterios, _
                           New String() {Constantes.vbQuadatro.StoredProcedure.NomeCampoFiltro, New String("@"c, 40) & StringResources.GetCachedString(1276641638)}, _
                           String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            ' A False return from Fill marks the run as failed.
            mvbErroConsulta = Not mvoFormPesquisa.Fill(Constantes.vbQuadatro.Relatorios.CasesVariacao & _
                          Constantes.vbQuadatro.SufixoReportFile, vvCriterios, _
                          New String() {Constantes.vbQuadatro.StoredProcedure.NomeCampoFiltro, New String("@"c, 40) & StringResources.GetCachedString(1276641638)}, _
                          True, True, Nothing)
        End If

        Exit Sub

' Any runtime error while the query is built or run lands here; it flags the failure for
' ProcessaConsulta and shows the error.
Tratar_Erros:

        mvbErroConsulta = True
        Call NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)

    End Sub

    Private Sub DetailGrid_DblClick(ByVal vlLinha As Integer, ByVal vlColuna As Integer) Handles DetailGrid.DblClick

        ' Errors in this handler are ignored until On Error GoTo 0.
        On Error Resume Next

        ' A negative row index opens RecordForm3 without passing a code.
        If vlLinha < 0 Then
            Call FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordForm3, False, False, True, True, StringResources.GetCachedString(1276646015), DialogMode.Normal, DialogResult.None)
        Else
            Select Case Val(SearchModeCombo.Text)
                Case 0
                    If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordForm3, False, False, True, True, StringResources.GetCachedString(1276646015), DialogMode.Normal, DialogResult.None) Then
                        ' Runs only when ShowOrActivateForm returns True and reads DetailGrid.Row,
                        ' not vlLinha. Val keeps the leading number, so "42 abc" becomes "42", and
                        ' text with no leading number gives "0".
                        AppHost.AppSession.RecordForm3.CodeBox.Text = CStr(Val(DetailGrid.TextMatrix(DetailGrid.Row, 0)))
                    End If
                Case Else
                    Call FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordForm3, False, False, True, True, StringResources.GetCachedString(1276646015), DialogMode.Normal, DialogResult.None)
            End Select
        End If

        On Error GoTo 0

    End Sub

#End Region 'Arrangementen
End Class
