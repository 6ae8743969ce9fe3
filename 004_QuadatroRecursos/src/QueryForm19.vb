' Query form that builds a SELECT on table c0007 from a text filter and the checked criteria, then
' shows the rows in the fgTriagem grid or sends them to print preview. Load registers the window
' and calls Initialize, which fills cbModelo. Selecting a model fills the criteria list. Both
' buttons go through BUSCAR, which stores the print flag for CriaConsultaPadrao to read.
' Double-clicking a grid row opens the main window form and copies that row's code into it.
Imports NORRARA.Geral
Imports NORRARA.Visual
Imports NORRARA.Visual.Forms

Public NotInheritable Class QueryForm19
    ''' <summary>
    ''' Set only when BUSCAR prints, and then passed to FinishPrintOutput.
    ''' </summary>
    Private vModoImpressao As ModosImpressao

    ''' <summary>
    ''' Copy of BUSCAR's print flag. CriaConsultaPadrao reads it to choose between print preview and
    ''' the grid.
    ''' </summary>
    Private vCarregaDados As Boolean

    ''' <summary>
    ''' Reset at the start of each search and set by CriaConsultaPadrao's error handler. When set,
    ''' the status change and the print finish are skipped.
    ''' </summary>
    Private vErroConsulta As Boolean

    Private vAtalhoSql As GridBinder

    Private vIni As Boolean

    Public vConsultaOk As SituacaoConsultas

    Private Sub sh_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        AppHost.AppSession.MainWindow().RegistraJanela(Text, Name, False)
        MyBase.Dispose()
    End Sub

    Private Sub sh_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Icon = ResourceLoader.LoadIcon("sl.bmp", 0)
        AppHost.AppSession.MainWindow().RegistraJanela(Text, Name, False)
        Initialize(False)
    End Sub

    Public Sub Initialize(Optional ByVal pForcar As Boolean = False)
        ' Runs once unless pForcar is true. Setting SelectedIndex to 0 after Clear changes it from
        ' -1, so SelectedIndexChanged fires and fills the criteria list.
        If pForcar OrElse Not vIni Then
            cbModelo.Items.Clear()
            cbModelo.Items.Add(StringResources.GetCachedString(1276825726))
            cbModelo.SelectedIndex = 0
            vAtalhoSql = New GridBinder
            vAtalhoSql.Initialize(fgTriagem, False)
            FormStateHelpers.HookFormClosingSave(Me)
            vIni = True
        End If
    End Sub

    Private Sub sh_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbModelo.SelectedIndexChanged
        vListaCriteriosFases.Items.Clear()
        FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.NaoProcessada)
        ' Val returns 0 when the text does not start with a number, so such a model adds the two
        ' criteria. Any other model leaves the list empty.
        If Val(cbModelo.Text) = 0 Then
            vListaCriteriosFases.Items.Add(CriterioLiteralPesquisado, vArqNomeLiteral, String.Empty)
            vListaCriteriosFases.Items.Add(CriterioLiteralCriterio, "Filtro", String.Empty)
        End If
        vListaCriteriosFases.CheckAll(True)
    End Sub

    Private Sub bbConsulta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bbConsulta.Click
        BUSCAR(False)
    End Sub

    Private Sub bbVisualiza_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bbVisualiza.Click
        BUSCAR(True)
    End Sub

    Private Sub BUSCAR(ByVal pImpressao As Boolean)
        vCarregaDados = pImpressao
        vErroConsulta = False
        ' The form stays disabled during the query, and both the cancel exit and the normal path
        ' re-enable it.
        Enabled = False
        If Val(cbModelo.Text) = 0 Then
            If pImpressao = True Then
                vModoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                If vModoImpressao = ModosImpressao.Cancelar Then
                    Enabled = True
                    Exit Sub
                End If
            End If
            CriaConsultaPadrao()
        End If
        Enabled = True
        ' The status style changes only after a grid search with no error, and only while the
        ' status is still NaoProcessada.
        If Not vErroConsulta And Not pImpressao And vConsultaOk = SituacaoConsultas.NaoProcessada Then FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.ExecutarPesquisa)
        If pImpressao And Not vErroConsulta Then ReportHelper.FinishPrintOutput(vModoImpressao, True, False, False, String.Empty, False)
        BringToFront()
        Foco(Me, True, True)
    End Sub

    Private Sub CriaConsultaPadrao()
        On Error GoTo TrataErro
        Dim vCriterioLetras As String
        ' Quotes are doubled so the filter cannot end the SQL literal, e.g. O'Neil becomes
        ' O''Neil. The text is wrapped in CarLike on both sides. An empty filter gives an empty
        ' criterion.
        vCriterioLetras = If(txtFiltro.Text <> String.Empty, String.Concat(vLsqlU.WildCards.Letras, AppSession.GetDatabase().CarLike, txtFiltro.Text.Replace("'", "''"), AppSession.GetDatabase().CarLike, vAspasFechamentoSimples), String.Empty)
        vCriterioLetras = AppSession.GetDatabase().MontaCriteriosSql(vCriterioLetras, True)
        Dim vTiposFases As String = FormStateHelpers.JoinCheckedItemNames(vListaCriteriosFases, True, String.Empty)
        ' The text criterion and the joined checked-criteria names are combined with the And
        ' operator.
        Dim vSql As String = String.Concat("SELECT * FROM c0007 WHERE ", vCriterioLetras, vLsqlU.OperadoresCriterio.[And], vTiposFases)
        If vCarregaDados = True Then
            AppHost.AppSession.PrintPreviewForm().ConfigureSource(NomePrgImpressaoPadrao, vSql, New String() {"Cod Modelo", String.Concat(New String("@"c, 40), "Modelos")}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            vAtalhoSql.Fill(NomePrgImpressaoPadrao, vSql, New String() {"Cod Modelo", String.Concat(New String("@"c, 40), "Modelos")}, True, True, Nothing)
        End If
        Exit Sub
' The error is recorded so that BUSCAR skips the status change and the print output, and then it
' is shown to the user.
TrataErro:
        vErroConsulta = True
        ExibeErros(Err.GetException, String.Empty)
    End Sub

    Private Sub fgTriagem_Dblclick(ByVal Linha As Integer, _
                    ByVal Tag As Integer) Handles fgTriagem.DblClick
        ' Any failure while opening the form or reading the grid is ignored.
        On Error Resume Next
        ' A negative row only opens the main window form. For a row, the code in column 0 is
        ' copied only for model 0, and only if the form opens.
        If Linha < 0 Then
            FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.vJanelaPrincipal, False, False, True, True, StringResources.GetCachedString(1276645981), DialogMode.Normal, DialogResult.None)
        Else
            Select Case Val(cbModelo.Text)
                Case Is = 0
                    If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.vJanelaPrincipal, False, False, True, True, StringResources.GetCachedString(1276645981), DialogMode.Normal, DialogResult.None) Then
                        AppHost.AppSession.vJanelaPrincipal.cxNumero.Text = CStr(Val(fgTriagem.TextMatrix(fgTriagem.Row, 0)))
                    End If
                Case Else
                    FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.vJanelaPrincipal, False, False, True, True, StringResources.GetCachedString(1276645981), DialogMode.Normal, DialogResult.None)
            End Select
        End If
        On Error GoTo 0
    End Sub

End Class
