' Runs a group search form: the user picks a search mode, types a code filter and either fills the
' on-screen grid or sends the same query to the print preview. Initialize sets up the mode combo
' and grid binder, and selecting a mode rebuilds the ordering list. Consultar(Boolean) handles the
' form state and print mode around the private Consultar, which builds the query text.
' Double-clicking a grid row opens the contract form with the row's code.
Imports NORRARA
Imports NORRARA.Visual

Public NotInheritable Class QueryForm10

    ''' <summary>
    ''' Chosen in Consultar(Boolean) before the query runs, then passed to FinishPrintOutput
    ''' afterwards, so it must hold between those two calls.
    ''' </summary>
    Private vModoImpressao As ModosImpressao
    Private vVisualizar As Boolean
    Private vErroConsulta As Boolean
    ''' <summary>
    ''' Created only in Initialize; the private Consultar calls it, so Initialize must run first, as
    ''' Load does.
    ''' </summary>
    Private vEditor As GridBinder
    Public vConsultaOk As SituacaoConsultas

    Private Sub cbxPesquisar_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cbxPesquisar.SelectedIndexChanged
        ResultList.Items.Clear()
        FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.elOK)
        ' Val of the only item, "SIGLA", is 0, so this branch runs for the default mode.
        If Val(cbxPesquisar.Text) = 0 Then
            ResultList.Items.Add(StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276778758), String.Empty)
            ResultList.Items.Add(StringResources.GetCachedString(1276650351), "Nome:", String.Empty)
        End If
        ResultList.CheckAll(True)
    End Sub

    Private Sub btnConsultar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConsultar.Click
        Consultar(False)
    End Sub

    Private Sub btnVisualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVisualizar.Click
        Consultar(True)
    End Sub

    Private Sub Consultar(ByVal Visualizar As Boolean)
        vVisualizar = Visualizar
        vErroConsulta = False
        Enabled = False
        ' Non-zero modes skip the query but still re-enable and refocus the form.
        If Val(cbxPesquisar.Text) = 0 Then
            If Visualizar Then
                vModoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                ' Cancelling the print-mode choice must re-enable the form before leaving, or it
                ' stays disabled.
                If vModoImpressao = ModosImpressao.Nenhum Then
                    Enabled = True
                    Exit Sub
                End If
            End If
            Consultar()
        End If
        Enabled = True

        ' vErroConsulta is set by the private Consultar's error handler, so a failed query skips
        ' both the status reset and the print output below.
        If Not Visualizar And Not vErroConsulta And vConsultaOk = SituacaoConsultas.elOK Then
            FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.nenhum)
        End If

        If Visualizar And Not vErroConsulta Then
            ReportHelper.FinishPrintOutput(vModoImpressao, True, False, False, String.Empty, False)
        End If

        BringToFront()
        Forms.Foco(Me, True, True)
    End Sub

    Private Sub QueryForm10_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Icon = ResourceLoader.LoadIcon("res/PIC.ICO", 0)
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Text, Name, False)
        Initialize(False)
    End Sub

    Private Sub QueryForm10_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Text, Name, False)
        MyBase.Dispose()
    End Sub

    Public Sub Initialize(Optional ByVal vReInicializa As Boolean = False)
        ' Static keeps the flag between calls on this form instance, so repeat calls do nothing
        ' unless vReInicializa is True.
        Static vInicializada As Boolean
        If vReInicializa OrElse Not vInicializada Then
            cbxPesquisar.Items.Clear()
            cbxPesquisar.Items.Add("SIGLA")
            ' After Clear the index is -1, so setting 0 raises SelectedIndexChanged and fills
            ' ResultList.
            cbxPesquisar.SelectedIndex = 0
            vEditor = New GridBinder
            vEditor.Initialize(ResultGrid, False)
            FormStateHelpers.HookFormClosingSave(Me)
            vInicializada = True
        End If
    End Sub

    Private Sub Consultar()
        On Error GoTo TrataErro
        ' Single quotes are doubled so a value such as O'B becomes 'O''B' inside the literal,
        ' wrapped in CarLike on both sides.
        Dim vWhereString As String = If(SearchText.Text <> String.Empty,
                                        "SIGLA" & " like '" & AppSession.GetDatabase().CarLike & Replace(SearchText.Text, "'", "''") & AppSession.GetDatabase().CarLike & "' and ",
                                        String.Empty)
        Dim vOrderBy As String = FormStateHelpers.JoinCheckedItemNames(ResultList, True, String.Empty)
        ' "1=1 " closes the filter's trailing "and", and also keeps the condition valid when no
        ' filter is given.
        Dim rCampos As String = "CODIGO" & vbCrLf & vWhereString & "1=1 " & vbCrLf & vOrderBy
        If vVisualizar Then
            ' In preview mode the query only configures the preview source; the grid is left
            ' unchanged.
            AppHost.AppSession.PrintPreviewForm().ConfigureSource("Grupo", rCampos, {"CODGRUPO", New String("@"c, 40) & StringResources.GetCachedString(1276641638)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            Exit Sub
        End If
        vEditor.Fill("Grupo", rCampos, {"CODGRUPO", New String("@"c, 40) & StringResources.GetCachedString(1276641638)}, True, True, Nothing)
        Exit Sub
TrataErro:
        vErroConsulta = True
        Geral.ExibeErros(Err.GetException(), String.Empty)
    End Sub

    Private Sub Consulta(ByVal Index As Integer, ByVal Tipo As Integer) Handles ResultGrid.DblClick
        On Error Resume Next
        If Index < 0 Then
            ' A negative index opens the contract form with no code filled in.
            FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ContractForm2, False, False, True, True, StringResources.GetCachedString(1276643712), DialogMode.Normal, DialogResult.None)
        Else
            Select Case Val(cbxPesquisar.Text)
                Case 0, 1, 2
                    ' The code from column 0 of the current row is copied only when the form call
                    ' returns True.
                    If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ContractForm2, False, False, True, True, StringResources.GetCachedString(1276643712), DialogMode.Normal, DialogResult.None) Then _
                        AppHost.AppSession.ContractForm2.CodeTextBox.Text = ResultGrid.TextMatrix(ResultGrid.Row, 0)
                Case Else
                    FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ContractForm2, False, False, True, True, StringResources.GetCachedString(1276643712), DialogMode.Normal, DialogResult.None)
            End Select
        End If
        On Error GoTo 0
    End Sub

End Class
