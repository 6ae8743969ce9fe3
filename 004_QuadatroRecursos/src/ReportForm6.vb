' Lists active menu routines from the ctlb_menu table, filtered by a name search and by the items
' checked in ReportList, either in an on-screen grid or in a print preview. Load registers the
' form and calls Initialize, which fills the filter combo and binds the grid. The query and
' preview buttons both go through cls_Consultar. It sets exibirVisualizacao before cls_Pesquisar
' reads that field to choose the output. Double-clicking the grid opens RecordForm9.
Imports System.Windows.Forms, NORRARA.Visual

Partial Public NotInheritable Class ReportForm6 : Inherits Form
    Private modoImpressao As ModosImpressao
    Private exibirVisualizacao As Boolean
    Private grade As GridBinder
    Public vConsultaOk As SituacaoConsultas

#Region "Eventos ComboBox"
    Private Sub FilterCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilterCombo.SelectedIndexChanged
        ' A new filter discards the old list and resets the status style to its initial state
        ' before rebuilding.
        ReportList.Items.Clear()
        FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.EstadoInicial)
        ' Val returns 0 for text that does not start with a number, so any non-numeric combo text
        ' takes this branch.
        If Val(FilterCombo.Text) = 0 Then
            ReportList.Items.Add("", "", String.Empty)
            ReportList.Items.Add("", "Pesquisa: ", String.Empty)
            ReportList.Items.Add("", "", String.Empty)
        End If
        ' All rows start checked, so JoinCheckedItemNames includes every item until the user
        ' unchecks some.
        ReportList.CheckAll(True)
    End Sub
#End Region

#Region "Botões"
    '*** Método: cmdPesquisar_Click
    '*** Visibilidade: Private
    '*** Tipo: Sub()
    '*** Argumentos: sender as Object, e as EventArgs
    '*** Sobrecrição: Executa a consulta e exibe o resultado na grade
    Private Sub cmdPesquisar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles QueryButton.Click
        cls_Consultar(False)
    End Sub

    Private Sub cmdVisualizar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PreviewButton.Click
        cls_Consultar(True)
    End Sub

    Private Sub cls_Consultar(ByVal visualizar As Boolean)
        ' Stored in a field because cls_Pesquisar reads it instead of taking a parameter.
        exibirVisualizacao = visualizar
        ' The form stays disabled while the query runs and is re-enabled on every exit path,
        ' including the cancel below.
        Enabled = False
        If Val(FilterCombo.Text) = 0 Then
            If visualizar = True Then
                modoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                ' Cancelling the print-mode choice returns before any query runs.
                If modoImpressao = ModosImpressao.Cancelado Then
                    Enabled = True
                    Exit Sub
                End If
            End If
            cls_Pesquisar()
        End If
        Enabled = True
        ' The status only switches to loaded after a grid query, and only while vConsultaOk is
        ' still in its initial state.
        If visualizar = False And vConsultaOk = SituacaoConsultas.EstadoInicial Then FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.EstadoCarregado)
        ' Completes the preview output using the mode chosen earlier in this call.
        If visualizar = True Then ReportHelper.FinishPrintOutput(modoImpressao, True, False, False, String.Empty, False)
        BringToFront()
        NORRARA.Visual.Forms.Foco(Me, True, True)
    End Sub
#End Region

#Region "Eventos Form"
    '*** Método: frmRotinas_Load
    '*** Visibilidade: Private
    '*** Tipo: Sub()
    '*** Argumentos: sender as Object, e as EventArgs
    '*** Sobrecrição: Define o ícone, registra o acesso e inicializa o formulário
    Private Sub frmRotinas_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Icon = ResourceLoader.LoadIcon("uctConsultas", 0)
        AppHost.AppSession.MainWindow.Register(Me.Text, Me.Name, False)

        Initialize(False)
    End Sub

    Private Sub ReportForm6_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        AppHost.AppSession.MainWindow.Register(Me.Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Lets Initialize skip rebuilding the grid and re-hooking the closing save on repeat calls
    ''' unless recarregar is True.
    ''' </summary>
    Dim inicializado As Boolean

    Public Sub Initialize(Optional ByVal recarregar As Boolean = False)
        If recarregar = True OrElse Not inicializado = True Then
            FilterCombo.Items.Clear()
            FilterCombo.Items.Add(My.Application.Info.Title)
            FilterCombo.SelectedIndex = 0

            grade = New GridBinder
            grade.Initialize(ResultGrid, False)
            FormStateHelpers.HookFormClosingSave(Me)

            inicializado = True
        End If
    End Sub
#End Region

    Private Sub cls_Rotina_Abrir(ByVal linha As Integer, ByVal coluna As Integer) Handles ResultGrid.DblClick
        ' Any error while opening or filling RecordForm9 is skipped rather than reported.
        On Error Resume Next
        ' A negative row index means no data row was hit, so the record form opens without a code.
        If linha >= 0 Then

            Select Case Val(FilterCombo.Text)
                Case 0
                    If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordForm9, False, False, True, True, String.Empty, DialogMode.Normal, Windows.Forms.DialogResult.None) = True Then
                        ' Copies column 0 of the current grid row, the k_cod value, into the
                        ' record form's code box.
                        AppHost.AppSession.RecordForm9.CodeBox.Text = ResultGrid.TextMatrix(ResultGrid.Row, 0)
                    End If
                Case Else
                    FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordForm9, False, False, True, True, String.Empty, DialogMode.Normal, Windows.Forms.DialogResult.None)
            End Select

        Else
            ' Criar Nova Rotina
            FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordForm9, False, False, True, True, String.Empty, DialogMode.Normal, Windows.Forms.DialogResult.None)
        End If
        On Error GoTo 0
    End Sub

    Private Sub cls_Pesquisar()
        On Error GoTo cls_Pesquisar_Erro
        Dim modulos As String, sql As String
        Dim criterio As String

        ' Single quotes are doubled, so O'Neil becomes O''Neil inside the SQL literal. An empty
        ' search uses 1 = 1 so the following AND still forms a valid WHERE.
        criterio = If(SearchBox.Text <> String.Empty, _
                       "       (k_nom LIKE '" & AppSession.GetDatabase().CarLike & SearchBox.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & "')" & vbCrLf, _
                       "       1 = 1" & vbCrLf)

        ' The result is appended directly after the status test, so it must be empty or begin with
        ' its own connector.
        modulos = FormStateHelpers.JoinCheckedItemNames(ReportList, True, String.Empty)
        sql = "SELECT k_cod, k_nom, k_atu" & vbCrLf & "     FROM ctlb_menu" & vbCrLf & "    WHERE" & vbCrLf & criterio & _
              "      AND k_ate = '" & Rotina.Status.Ativa & "'" & modulos

        '*** Verifica se é uma execução de visualização ou pesquisa
        If exibirVisualizacao = True Then
            ' The column specs here must stay in step with the grid version below.
            AppHost.AppSession.PrintPreviewForm.ConfigureSource("ctlb_menu", sql, _
                        New String() {"k_cod.*80", New String("@"c, 40) & "k_nom.Menu.*800", "k_atu.Modificado.*120" & ReportHelper.BuildFooterDelimiter(True), "*.Ativa.*" & ReportHelper.BuildPaddedQuantityText(False, True)}, _
                        String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            grade.Fill("ctlb_menu", sql, New String() {"k_cod.*80", New String("@"c, 40) & "k_nom.Menu.*800", "k_atu.Modificado.*120" & ReportHelper.BuildFooterDelimiter(True), "*.Ativa.*" & ReportHelper.BuildPaddedQuantityText(False, True)}, True, True, Nothing)
        End If
        ' Keeps the normal path from falling into the error handler.
        Exit Sub
cls_Pesquisar_Erro:
        NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)
    End Sub
End Class
